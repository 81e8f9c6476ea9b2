' Holds a token ring interface's settings in the same six string fields as the Ethernet class:
' enable flag, type, MAC address, configured speed, current speed and time-out. Unlike that class,
' it has no constants for allowed values. Fields start as empty strings, and Copy copies each
' string into a new instance. Equals compares the six in declared order with ordinal,
' case-sensitive matching and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' XmlType uses the same namespace as the other interface classes, so the type's serialized
    ''' name is qualified like theirs.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CTokenRing

        Private myEnable As String
        Private myType As String
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String

        '[R/W]Enable
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        '[R/W]Type
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        '[R/W]MacAddress
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property
        '[R/W]SpeedConfig
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal value As String)
                Me.mySpeedConfig = value
            End Set
        End Property
        '[R/W]CurrentSpeed
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal value As String)
                Me.myCurrentSpeed = value
            End Set
        End Property
        '[R/W]TimeOut
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' No field is left Nothing, which Equals relies on because it calls String.Equals on each
        ''' of this instance's fields. Two new instances compare equal.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub


        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTokenRing

            ' The copy is built through the public setters rather than the fields, so it gets
            ' exactly what the getters return.
            Dim objNewInstance As New CTokenRing
            With objNewInstance
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                ' MacAddress is compared as plain text, so the same address written in lower case
                ' or with other separators counts as different.
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False
                ' TimeOut is compared last, and reaching it means the other five fields already
                ' matched.
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
