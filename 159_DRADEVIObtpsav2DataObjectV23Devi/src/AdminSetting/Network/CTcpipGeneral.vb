' Holds an enable flag together with a nested CTCPAddress and CDns. The constructor creates both
' nested objects so that Copy and Equals can call into them. Copy passes each one through its own
' Copy, and Equals compares the flag and then each nested object in turn.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CTcpipGeneral
#Region "Member"
    Private myEnable As String = "False"
    Private myAddress As CTCPAddress
    Private myDns As CDns
#End Region
#Region "Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Public Property Address() As CTCPAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CTCPAddress)
            myAddress = Value
        End Set
    End Property
    Public Property Dns() As CDns
        Get
            Return myDns
        End Get
        Set(ByVal Value As CDns)
            myDns = Value
        End Set
    End Property
#End Region

    Public Sub New()
        myAddress = New Parameter.CTCPAddress
        myDns = New Parameter.CDns
    End Sub

    Public Function Copy() As CTcpipGeneral
        Dim Obj As New CTcpipGeneral

        'プロパティコピー
        With Obj
            .Enable = Enable
            .Address = Address.Copy
            .Dns = Dns.Copy
        End With

        Return Obj
    End Function
    Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            ' Not (...) gives the same result as the "= False" form. objInfo must not be Nothing,
            ' and Address and Dns must stay non-Nothing because they are called without a check.
            If Not (Address.Equals(.Address)) Then Return False
            If Dns.Equals(.Dns) = False Then Return False

            Return True
        End With
    End Function

End Class
End Namespace
