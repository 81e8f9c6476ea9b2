' Holds one network adapter's index, MAC address, IP address, default gateway and subnet mask as
' public fields, all set together by the constructor.
Namespace Utility.NetworkUtil
    Public Class CNicInfo
        Public Index As Integer
        Public IPAddress As String
        Public MacAddress As String
        Public DefaultGateway As String
        Public SubnetMask As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Sub New(ByVal index As Integer, ByVal MacAddress As String, ByVal IPAddress As String, ByVal DefaultGateway As String, ByVal SubnetMask As String)
            Me.Index = index
            Me.MacAddress = MacAddress
            Me.IPAddress = IPAddress
            Me.DefaultGateway = DefaultGateway
            Me.SubnetMask = SubnetMask
        End Sub
    End Class
End Namespace
