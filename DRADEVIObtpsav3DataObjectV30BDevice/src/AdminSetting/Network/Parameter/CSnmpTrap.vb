' Holds SNMP trap settings: two Boolean-text flags, a CTargetIpList and a CTargetIpx. Both nested
' objects are created inline, so a new instance never holds Nothing for them. Copy and Equals
' handle the strings directly and pass the two nested objects to those types' own Copy and Equals,
' so how deeply those parts are copied and compared is decided there. No Boolean wrappers are
' declared, so callers read Enable and AuthTrapEnable as text.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CSnmpTrap

        Private myEnable As String = "False"
        Private myAuthTrapEnable As String = "False"
        ''' <summary>
        ''' Copy and Equals call methods on these two objects, so a caller that sets either property
        ''' to Nothing must replace it before calling them.
        ''' </summary>
        Private myTargetIpList As CTargetIpList = New CTargetIpList
        Private myTargetIpx As CTargetIpx = New CTargetIpx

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

        Public Property TargetIpList() As CTargetIpList
            Get
                Return myTargetIpList
            End Get
            Set(ByVal Value As CTargetIpList)
                myTargetIpList = Value
            End Set
        End Property

        Public Property TargetIpx() As CTargetIpx
            Get
                Return myTargetIpx
            End Get
            Set(ByVal Value As CTargetIpx)
                myTargetIpx = Value
            End Set
        End Property

        Public Function Copy() As CSnmpTrap
            Dim stObj As New CSnmpTrap
            With stObj
                .Enable = Me.Enable
                .AuthTrapEnable = Me.AuthTrapEnable
                ' The copy gets the objects returned by the nested Copy calls rather than this
                ' instance's references.
                .TargetIpList = Me.TargetIpList.Copy()
                .TargetIpx = Me.TargetIpx.Copy()
            End With
            Copy = stObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSnmpTrap) As Boolean
            With objInfo
                ' The two flags are checked first, so a flag mismatch returns before the nested
                ' comparisons run.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.AuthTrapEnable.Equals(.AuthTrapEnable) = False Then
                    Return False
                End If
                If Me.TargetIpList.Equals(.TargetIpList) = False Then
                    Return False
                End If
                If Me.TargetIpx.Equals(.TargetIpx) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
