' Carries the Android panel settings as five strings, serialized under type "AndroidPanel", with
' Const values listing the strings each setting expects. The constructor gives every setting a
' default. Copy builds a new instance holding the same five values, and Equals compares them one
' by one, stopping at the first difference. Nothing here checks a value against its constants, so
' any string can be stored, serialized and compared as it is.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
<XmlType(TypeName:="AndroidPanel")>
Public Class CAndroidPanel
    ''' <summary>
    ''' The backing fields are Nothing until the constructor runs, and then hold the defaults set
    ''' there.
    ''' </summary>
    Private myDisplayMethod As String
    Private myConnectionTimeout As String
    Private myAllowConnection As String
    Private myContinuedOperationCheckDisplay As String
    Private myRemoteKeyboard As String

    ''' <summary>
    ''' 表示方法
    ''' </summary>
    Public Const DisplayMethod_Speed As String = "Speed"
    Public Const DisplayMethod_Standard As String = "Standard"
    Public Const DisplayMethod_Quality As String = "Quality"
    Public Property DisplayMethod() As String
        Get
            Return myDisplayMethod
        End Get
        Set(ByVal value As String)
            myDisplayMethod = value
        End Set
    End Property

    ''' <summary>
    ''' 接続タイムアウト
    ''' </summary>
    Public Property ConnectionTimeout() As String
        Get
            Return myConnectionTimeout
        End Get
        Set(ByVal value As String)
            myConnectionTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' 追加接続台数
    ''' </summary>
    ''' <remarks>
    ''' 追加接続台数 On/Off/Unindentified
    ''' </remarks>
    Public Const AllowConnection_On As String = "On"
    Public Const AllowConnection_Off As String = "Off"
    ''' <summary>
    ''' The constant's name is spelled "Unindentified", but the stored text is "Unidentified";
    ''' compare against the constant rather than retyping the word.
    ''' </summary>
    Public Const AllowConnection_Unindentified As String = "Unidentified"
    Public Property AllowConnection() As String
        Get
            Return myAllowConnection
        End Get
        Set(ByVal value As String)
            myAllowConnection = value
        End Set
    End Property

    ''' <summary>
    ''' 継続動作中画面表示
    ''' </summary>
    ''' <remarks>
    ''' 継続動作中画面表示 On/Off
    ''' </remarks>
    Public Const ContinuedOperationCheckDisplay_On As String = "On"
    Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
    ''' <summary>
    ''' The value is "Unidentified", the same text as AllowConnection_Unindentified, so comparing
    ''' with either constant gives the same result.
    ''' </summary>
    Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"
    Public Property ContinuedOperationCheckDisplay() As String
        Get
            Return myContinuedOperationCheckDisplay
        End Get
        Set(ByVal value As String)
            myContinuedOperationCheckDisplay = value
        End Set
    End Property

    ''' <summary>
    ''' リモートキーボード
    ''' </summary>
    ''' <remarks>
    ''' リモートキーボード On/Off
    ''' </remarks>
    Public Const RemoteKeyboard_On As String = "On"
    Public Const RemoteKeyboard_Off As String = "Off"
    Public Property RemoteKeyboard() As String
        Get
            Return myRemoteKeyboard
        End Get
        Set(ByVal value As String)
            myRemoteKeyboard = value
        End Set
    End Property

    Public Sub New()
        ' Defaults are DisplayMethod "Speed", ConnectionTimeout "1", and "On" for the other three,
        ' so two new instances are equal.
        myDisplayMethod = DisplayMethod_Speed
        myConnectionTimeout = "1"
        myAllowConnection = "On"
        myContinuedOperationCheckDisplay = "On"
        myRemoteKeyboard = "On"
    End Sub

    Public Function Copy() As CAndroidPanel
        Dim tmp As New CAndroidPanel
        With tmp
            ' Strings are immutable, so sharing the references gives a copy that later sets on
            ' either instance cannot affect.
            .DisplayMethod = Me.DisplayMethod
            .ConnectionTimeout = Me.ConnectionTimeout
            .AllowConnection = Me.AllowConnection
            .ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
            .RemoteKeyboard = Me.RemoteKeyboard
        End With
        Return tmp
    End Function

    Public Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
        With objInfo
            ' Each check is an ordinal, case-sensitive String.Equals called on this instance's
            ' value, so "On" and "on" differ. objInfo and this instance's five values must not be
            ' Nothing.
            If Me.DisplayMethod.Equals(.DisplayMethod) = False Then
                Return False
            End If
            If Me.ConnectionTimeout.Equals(.ConnectionTimeout) = False Then
                Return False
            End If
            If Me.AllowConnection.Equals(.AllowConnection) = False Then
                Return False
            End If
            If Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) = False Then
                Return False
            End If
            If Me.RemoteKeyboard.Equals(.RemoteKeyboard) = False Then
                Return False
            End If
        End With
        ' Reached only when all five values match.
        Return True
    End Function
End Class
End Namespace
