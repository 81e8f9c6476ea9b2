' Holds one device's authentication data: a version string, the authentication and server
' settings, and the user and track lists. Each value sits in a private field behind a plain
' get/set property, and each field starts as an empty string or a new, empty object. Copy builds a
' new instance from each member's own Copy instead of sharing the member objects. Equals compares
' the five members in a fixed order and stops at the first one that differs.
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth

Namespace Global.DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
''' <summary>
''' 認証情報クラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectEmPPh10.Device")> _
Public Class CAuthentication

#Region " Public定数宣言 "
    ''' <summary>
    ''' 認証バージョン(1.0.0)
    ''' </summary>
    Public Const AuthVersion_100 As String = "1.0.0"

    ''' <summary>
    ''' トラック認証台数
    ''' </summary>
    Public Const TrackUser_Max As Integer = 1000

#End Region

#Region " Private変数宣言 "
    ''' <summary>
    ''' 認証版数
    ''' </summary>
    Private myAuthVersion As String = ""
    ''' <summary>
    ''' 認証設定情報
    ''' </summary>
    Private myAuthSetting As New CAuthSetting
    ''' <summary>
    ''' サーバ設定情報
    ''' </summary>
    Private myServerSetting As New CServerSetting
    ''' <summary>
    ''' ユーザ認証情報
    ''' </summary>
    Private myUserCollection As New CUserInfoCollection
    ''' <summary>
    ''' トラック認証情報
    ''' </summary>
    Private myTrackCollection As New CTrackInfoCollection
#End Region


#Region " Property宣言 "

    ''' <summary>
    ''' 認証版数
    ''' </summary>
    Public Property AuthVersion() As String
        Set(ByVal value As String)
            ' Whatever is assigned is stored; if Nothing is stored, Equals will throw when it
            ' calls AuthVersion.Equals on it.
            myAuthVersion = value
        End Set
        Get
            Return Me.myAuthVersion
        End Get
    End Property

    ''' <summary>
    ''' 認証設定情報
    ''' </summary>
    Public Property AuthSetting() As CAuthSetting
        Set(ByVal value As CAuthSetting)
            ' The setters keep the object that is passed in, so the caller and this instance share
            ' it until Copy is used.
            myAuthSetting = value
        End Set
        Get
            Return Me.myAuthSetting
        End Get
    End Property

    ''' <summary>
    ''' サーバ設定情報
    ''' </summary>
    Public Property ServerSetting() As CServerSetting
        Set(ByVal value As CServerSetting)
            myServerSetting = value
        End Set
        Get
            Return Me.myServerSetting
        End Get
    End Property

    ''' <summary>
    ''' ユーザ認証情報
    ''' </summary>
    Public Property UserCollection() As CUserInfoCollection
        Set(ByVal value As CUserInfoCollection)
            myUserCollection = value
        End Set
        Get
            Return Me.myUserCollection
        End Get
    End Property

    ''' <summary>
    ''' トラック認証情報
    ''' </summary>
    Public Property TrackCollection() As CTrackInfoCollection
        Set(ByVal value As CTrackInfoCollection)
            myTrackCollection = value
        End Set
        Get
            Return Me.myTrackCollection
        End Get
    End Property

#End Region


#Region " Methodパブリック定義 "

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>CAuthentication</returns>
    Public Function Copy() As CAuthentication

        ' The empty members that New creates are replaced below, so none of them reach the result.
        Dim newInstance As New CAuthentication

        With newInstance
            ' A string cannot be changed, so passing on the same reference is enough here.
            .AuthVersion = Me.AuthVersion
            ' Each setting and list member is copied through its own Copy, so the new instance
            ' does not hold this instance's objects.
            .AuthSetting = Me.AuthSetting.Copy
            .ServerSetting = Me.ServerSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
        End With

        Return newInstance

    End Function


    ''' <summary>
    ''' 同一オブジェクト判断
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクトデータ</param>
    ''' <returns>bool</returns>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean

        ' objInfo must not be Nothing, because its members are read here with no check.
        With objInfo
            ' String.Equals compares the text character by character, so "1.0.0" and "1.0.0 " are
            ' different versions.
            If Me.AuthVersion.Equals(.AuthVersion) = False Then
                Return False
            End If
            If Me.AuthSetting.Equals(.AuthSetting) = False Then
                Return False
            End If
            If Me.ServerSetting.Equals(.ServerSetting) = False Then
                Return False
            End If
            If Me.UserCollection.Equals(.UserCollection) = False Then
                Return False
            End If
            If Me.TrackCollection.Equals(.TrackCollection) = False Then
                Return False
            End If

        End With

        ' This is reached only when all five members compared equal.
        Return True

    End Function

#End Region

End Class
End Namespace
