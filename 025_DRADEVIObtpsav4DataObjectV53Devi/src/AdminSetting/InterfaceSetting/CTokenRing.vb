' Holds the Token Ring interface settings of a device as six free-form strings, serialized to XML
' under the InterfaceSetting namespace. The constructor sets every field to an empty string, so
' Copy and Equals can call members on each value of a fresh instance. Copy builds a new instance
' field by field, and Equals compares the same six fields in the same order. A field added to the
' class must therefore be added to the constructor, Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

#Region " CTokenRing (TokenRing)"

    ''' <summary>
    ''' The XmlType namespace places this type's serialized elements under that XML namespace. If it
    ''' changes, XML that uses the old namespace no longer maps to this type.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> Public Class CTokenRing

        Private myEnable As String '(p)TokenRing利用可否(Enable/Disable)
        Private myType As String '(p)TokenRingタイプ(UTP/STP)
        Private myMacAddress As String '(p)MACアドレス
        Private mySpeedConfig As String '(p)速度設定(4 Mbps/16 Mbps)
        Private myCurrentSpeed As String '(p)現在の速度(4 Mbps/16 Mbps)
        Private myTimeOut As String '(p)上記の設定は，装置の再起動後に有効になります。If(エラーチェック)

        ''' <summary>
        ''' Empty strings rather than Nothing keep Equals from throwing a NullReferenceException on
        ''' a new instance.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub

        Public Property Enable() As String '(p)TokenRing利用可否(Enable/Disable)
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String '(p)TokenRingタイプ(UTP/STP)
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property MacAddress() As String '(p)MACアドレス
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property SpeedConfig() As String '(p)速度設定(4 Mbps/16 Mbps)
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal value As String)
                mySpeedConfig = value
            End Set
        End Property

        Public Property CurrentSpeed() As String '(p)現在の速度(4 Mbps/16 Mbps)
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal value As String)
                myCurrentSpeed = value
            End Set
        End Property

        Public Property TimeOut() As String '(p)上記の設定は，装置の再起動後に有効になります。If(エラーチェック)
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so assigning them shares no changeable state, and the returned
        ''' instance is independent of this one.
        ''' </summary>
        Public Function Copy() As CTokenRing
            Dim cloneInfo As New CTokenRing
            With cloneInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Each line uses String.Equals, which is ordinal and case-sensitive, so "Enable" and
        ''' "enable" differ, and the method returns False at the first differing field. objInfo and
        ''' the fields on this side must not be Nothing. It does not override Object.Equals, so a
        ''' comparison made through an Object reference uses reference equality instead.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
                If Not (Me.SpeedConfig.Equals(.SpeedConfig)) Then Return False
                If Not (Me.CurrentSpeed.Equals(.CurrentSpeed)) Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
            End With
            Return True
        End Function

    End Class

#End Region

End Namespace
