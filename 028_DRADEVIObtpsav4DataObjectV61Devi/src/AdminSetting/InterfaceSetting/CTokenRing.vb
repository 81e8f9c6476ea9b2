' Holds a Token Ring interface's settings (enable flag, type, hardware address, configured and
' current speed, and timeout) as strings that XmlSerializer can write and read. The constructor
' sets every field to an empty string. Copy builds a field-by-field duplicate, and Equals compares
' the six strings in declaration order, returning False at the first difference. The setters
' accept any text; nothing here checks the values.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
''' <summary>
''' The XmlType attribute gives the serialized type the stated namespace; only the public properties
''' appear in the XML.
''' </summary>
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CTokenRing
    Private myEnable As String

    ''' <summary>
    ''' 有効/無効
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myType As String

    ''' <summary>
    ''' TokenRing機能インターフェースタイプ
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private myMacAddress As String

    ''' <summary>
    ''' ハードウェアアドレス
    ''' </summary>
    Public Property MacAddress() As String
        Get
            Return myMacAddress
        End Get
        Set(ByVal Value As String)
            myMacAddress = Value
        End Set
    End Property

    Private mySpeedConfig As String

    ''' <summary>
    ''' 現在のスピード設定
    ''' </summary>
    Public Property SpeedConfig() As String
        Get
            Return mySpeedConfig
        End Get
        Set(ByVal Value As String)
            mySpeedConfig = Value
        End Set
    End Property

    Private myCurrentSpeed As String

    ''' <summary>
    ''' 現在のスピード
    ''' </summary>
    Public Property CurrentSpeed() As String
        Get
            Return myCurrentSpeed
        End Get
        Set(ByVal Value As String)
            myCurrentSpeed = Value
        End Set
    End Property

    Private myTimeOut As String

    ''' <summary>
    ''' 無通信お知らせまでの時間
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Starting every field as an empty string keeps each property non-Nothing, which Equals
    ''' depends on when it calls Equals on this instance's values.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myType = ""
        myMacAddress = ""
        mySpeedConfig = ""
        myCurrentSpeed = ""
        myTimeOut = ""
    End Sub

    ''' <summary>
    ''' All six values are strings, so plain assignment gives a copy that later changes to this
    ''' instance do not affect.
    ''' </summary>
    Public Function Copy() As CTokenRing
        Dim tmp As New CTokenRing
        With tmp
            .Enable = Me.Enable
            .Type = Me.Type
            .MacAddress = Me.MacAddress
            .SpeedConfig = Me.SpeedConfig
            .CurrentSpeed = Me.CurrentSpeed
            .TimeOut = Me.TimeOut
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. Fields are checked in declaration order with ordinal
    ''' comparison, so MacAddress values that differ only in letter case make the result False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If
            If Me.MacAddress.Equals(.MacAddress) = False Then
                Return False
            End If
            If Me.SpeedConfig.Equals(.SpeedConfig) = False Then
                Return False
            End If
            If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then
                Return False
            End If
            If Me.TimeOut.Equals(.TimeOut) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
