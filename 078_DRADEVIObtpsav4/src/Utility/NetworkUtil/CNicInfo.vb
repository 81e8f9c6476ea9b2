' Plain record of one network adapter's index, MAC and IP addresses, gateway and subnet mask, each
' stored as given.
Namespace Utility.NetworkUtil
    Public Class CNicInfo
        Public Index As Integer
        Public IPAddress As String
        Public MacAddress As String
        Public DefaultGateway As String
        Public SubnetMask As String

        ''' <summary>
        ''' Arguments come in the order index, MAC, IP, gateway, mask, which differs from the field
        ''' order. Because all four addresses are strings, swapping MAC and IP at a call site still
        ''' compiles.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal MacAddress As String, ByVal IPAddress As String, ByVal DefaultGateway As String, ByVal SubnetMask As String)
            Me.Index = index
            Me.MacAddress = MacAddress
            Me.IPAddress = IPAddress
            Me.DefaultGateway = DefaultGateway
            Me.SubnetMask = SubnetMask
        End Sub
    End Class
End Namespace
