' Holds the user mode settings as strings for XML serialization: whether user mode is managed, the
' authentication type, the assigned authentication user, and login from the user list. Boolean
' views for the two On/Off strings share their backing fields and are kept out of the XML. Copy
' and Equals both cover the four string properties in the same order, and Equals stops at the
' first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    '''   CUserMode Class.
    ''' </summary>
    <XmlType([Namespace]:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CUserMode

#Region " Constructer & Destructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   共通設定登録画面用コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' 共通設定登録画面用コンストラクタ
        End Sub

#End Region

#Region "定数宣言　"
        ''' <summary>
        ''' These are candidate AuthType values; nothing in this class restricts AuthType to them.
        ''' </summary>
        Public Const UserAuthType_None As String = "None"
        Public Const UserAuthType_Device As String = "Device"
        Public Const UserAuthType_Server As String = "Server"
#End Region

#Region " Method "
        ''' <summary>
        ''' 自身のコピーを作成する
        ''' </summary>
        ''' <returns>コピーされたクラス</returns>
        Public Function Copy() As CUserMode

            ' インスタンスを生成
            Dim mySelf As New CUserMode

            ' インスタンス変数にコピー
            With mySelf

                ' Plain reference copies are enough because every member is an immutable String.
                .DoUserSetting = Me.DoUserSetting
                .AuthType = Me.AuthType
                .AssignedAuthUser = Me.AssignedAuthUser
                .ListOn = Me.ListOn


            End With

            ' 自身のコピーを返す
            Return mySelf

        End Function

        ''' <summary>
        ''' 値を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True 一致　False 不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserMode) As Boolean

            ' objInfo must not be Nothing, otherwise the first comparison throws
            ' NullReferenceException.
            Dim mySelf As CUserMode = objInfo

            ' The comparison is ordinal and case-sensitive, and a Nothing member on this instance
            ' throws rather than returning False.
            If Not Me.DoUserSetting.Equals(mySelf.DoUserSetting) Then
                Return False
            End If
            If Not Me.AuthType.Equals(mySelf.AuthType) Then
                Return False
            End If
            If Not Me.AssignedAuthUser.Equals(mySelf.AssignedAuthUser) Then
                Return False
            End If
            If Not Me.ListOn.Equals(mySelf.ListOn) Then
                Return False
            End If
            ' All four properties matched.
            Return True

        End Function

#End Region

#Region " Property "
        ''' <summary>
        ''' ユーザモードの管理を行う
        ''' </summary>
        Private myDoUserSetting As String = "Off"
        Public Property DoUserSetting() As String
            Get
                Return myDoUserSetting
            End Get
            Set(ByVal value As String)
                myDoUserSetting = value
            End Set
        End Property
        ''' <summary>
        ''' 認証タイプ
        ''' </summary>
        Private myAuthType As String = UserAuthType_Device
        ''' <summary>
        ''' Defaults to the Device type; the setter accepts any string without checking it against
        ''' the constants.
        ''' </summary>
        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property
        ''' <summary>
        ''' 割り当てる認証ユーザ
        ''' </summary>
        Private myAssignedAuthUser As String = "500"
        ''' <summary>
        ''' Kept as text and defaulting to "500" with no numeric check, so Equals compares it as a
        ''' string and "500" and "0500" differ.
        ''' </summary>
        Public Property AssignedAuthUser() As String
            Get
                Return myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property
        ''' <summary>
        ''' ユーザ一覧からログインする
        ''' </summary>
        Private myListOn As String = "Off"
        Public Property ListOn() As String
            Get
                Return myListOn
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザモードの管理を行う
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDoUserSetting() As Boolean
            Get
                ' CUtil.FromOnOff decides which stored text counts as True; setting this property
                ' replaces myDoUserSetting with the text from CUtil.ToOnOff.
                Return CUtil.FromOnOff(myDoUserSetting)

            End Get
            Set(ByVal value As Boolean)
                myDoUserSetting = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' ユーザ一覧からログインする
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                ' Uses the same conversion pair as IsDoUserSetting, backed by myListOn, so ListOn
                ' and IsListOn always read from one field.
                Return CUtil.FromOnOff(myListOn)

            End Get
            Set(ByVal value As Boolean)
                myListOn = CUtil.ToOnOff(value)

            End Set
        End Property
#End Region

    End Class
End Namespace
