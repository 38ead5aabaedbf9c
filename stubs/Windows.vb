' Stand-ins for Windows calls that can't be made here, reached by name from the program's code.
Imports System.IO
Imports System.Text

Namespace Global
    ''' <summary>
    ''' Replaces kernel32's GetPrivateProfileStringA and WritePrivateProfileStringA (a Windows DLL):
    ''' reads and writes the INI file for real.
    ''' </summary>
    Public Module PrivateProfile
        ''' <summary>Writes the value, or the default, followed by Chr(0) into the caller's buffer.</summary>
        Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturned As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
            Dim value As String = If(lpDefault, "")
            If File.Exists(lpFileName) Then
                Dim lines() As String = File.ReadAllLines(lpFileName)
                Dim index As Integer = FindKey(lines, lpApplicationName, lpKeyName)
                If index >= 0 Then value = lines(index).Substring(lines(index).IndexOf("="c) + 1).Trim()
            End If
            value = Left(value, nSize - 1)
            lpReturned = value & Chr(0) & Mid(lpReturned, value.Length + 2)
            Return value.Length
        End Function

        Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
            Dim lines As New List(Of String)
            If File.Exists(lpFileName) Then lines.AddRange(File.ReadAllLines(lpFileName))
            Dim entry As String = lpKeyName & "=" & lpString
            Dim index As Integer = FindKey(lines.ToArray(), lpApplicationName, lpKeyName)
            If index >= 0 Then
                lines(index) = entry
            Else
                Dim section As Integer = lines.FindIndex(Function(l) IsSection(l, lpApplicationName))
                If section < 0 Then
                    lines.Add("[" & lpApplicationName & "]")
                    lines.Add(entry)
                Else
                    Dim after As Integer = section + 1
                    While after < lines.Count AndAlso Not lines(after).Trim().StartsWith("[")
                        after += 1
                    End While
                    lines.Insert(after, entry)
                End If
            End If
            File.WriteAllLines(lpFileName, lines, New UTF8Encoding(False))
            Return 1
        End Function

        Private Function IsSection(ByVal line As String, ByVal section As String) As Boolean
            Return String.Equals(line.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The index of the key's line in the section, or -1.</summary>
        Private Function FindKey(ByVal lines() As String, ByVal section As String, ByVal key As String) As Integer
            Dim inSection As Boolean = False
            For i As Integer = 0 To lines.Length - 1
                Dim line As String = lines(i).Trim()
                If line.StartsWith("[") Then
                    inSection = IsSection(line, section)
                ElseIf inSection AndAlso line.Contains("=") AndAlso String.Equals(line.Substring(0, line.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
            Next
            Return -1
        End Function
    End Module

    ''' <summary>
    ''' Visual Basic's GetObject throws "Cannot create ActiveX component" here; name lookup reaches
    ''' this one first. The WMI moniker gets a plain stand-in object.
    ''' </summary>
    Public Module Monikers
        Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
            If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
                Return New WmiService()
            End If
            Return Interaction.GetObject(PathName, [Class])
        End Function
    End Module

    ''' <summary>Plain stand-in for the WMI service; only the system tab, removed at load, would query it.</summary>
    Public Class WmiService
    End Class
End Namespace
