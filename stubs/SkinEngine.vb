' Stand-in for Sunisoft.IrisSkin.SkinEngine (IrisSkin2), a skinning library that can't be had here.
' It keeps the properties the designer sets and skins nothing.
Namespace Global.Sunisoft.IrisSkin
    Public Class SkinEngine
        Inherits System.ComponentModel.Component

        Public Sub New(ByVal owner As System.ComponentModel.Component)
        End Sub

        Public Property SerialNumber As String
        Public Property SkinFile As String
        Public Property SkinStreamMain As System.IO.Stream
    End Class
End Namespace
