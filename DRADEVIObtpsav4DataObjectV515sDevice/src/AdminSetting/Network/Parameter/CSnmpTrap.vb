' Holds SNMP trap settings: two enable flags as texts, a list of target IP entries and a target
' IPX entry. Copy and Equals cover all four members and pass the two target members to their own
' Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CSnmpTrap

        ''' <summary>
        ''' Both flags start as the text "False".
        ''' </summary>
        Private myEnable As String = "False"
        Private myAuthTrapEnable As String = "False"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property AuthTrapEnable() As String
            Get
                Return myAuthTrapEnable
            End Get
            Set(ByVal Value As String)
                myAuthTrapEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' Starts as an empty list, so Copy and Equals can call into it on a fresh instance;
        ''' setting it to Nothing makes them throw.
        ''' </summary>
        Private myTargetIpList As New CTargetIpList()

        Public Property TargetIpList() As CTargetIpList
            Get
                Return myTargetIpList
            End Get
            Set(ByVal Value As CTargetIpList)
                myTargetIpList = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as a new object for the same reason as the target list.
        ''' </summary>
        Private myTargetIpx As New CTargetIpx()

        Public Property TargetIpx() As CTargetIpx
            Get
                Return myTargetIpx
            End Get
            Set(ByVal Value As CTargetIpx)
                myTargetIpx = Value
            End Set
        End Property

        ''' <summary>
        ''' The flags are copied as text references; the targets come from their own Copy methods.
        ''' </summary>
        Public Function Copy() As CSnmpTrap
            Dim objInfo As New CSnmpTrap()
            With objInfo
                .Enable = Enable
                .AuthTrapEnable = AuthTrapEnable
                .TargetIpList = TargetIpList.Copy
                .TargetIpx = TargetIpx.Copy
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CSnmpTrap) As Boolean
            With objInfo
                ' Members are checked in declaration order, and the first mismatch returns False.
                If Not Enable.Equals(.Enable) Then Return False
                If Not AuthTrapEnable.Equals(.AuthTrapEnable) Then Return False
                If Not TargetIpList.Equals(.TargetIpList) Then Return False
                If Not TargetIpx.Equals(.TargetIpx) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
