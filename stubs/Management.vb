' Stand-in for the WMI classes of System.Management that the program calls; Mono's own throws
' NotImplementedException. It answers Win32_NetworkAdapterConfiguration from this machine's
' network interfaces. The assembly is not named System.Management, or the runtime would load its own.
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Namespace Global.System.Management
    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(ByVal queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            Dim found As New List(Of ManagementObject)
            If query.IndexOf("Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New ManagementException("Not supported: " & query)
            End If
            For Each adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If adapter.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                Dim properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                Dim hasIPv4 As Boolean = adapter.GetIPProperties().UnicastAddresses.Any(Function(a) a.Address.AddressFamily = AddressFamily.InterNetwork)
                properties("IPEnabled") = adapter.OperationalStatus = OperationalStatus.Up AndAlso hasIPv4
                Dim mac As Byte() = adapter.GetPhysicalAddress().GetAddressBytes()
                properties("MACAddress") = String.Join(":", mac.Select(Function(b) b.ToString("X2")))
                found.Add(New ManagementObject(properties))
            Next
            Return found
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As Dictionary(Of String, Object)

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            properties = values
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
