' Keeps the authentication-mode settings for XML serialization: authentication type, text flags,
' an assigned-user count, nested server settings and two On/Off options. Each flag has a
' serialized string property and an XML-ignored Boolean view over the same backing field. ListOn,
' PublicUser and BoxAdmin hold "True"/"False" text read through CType. EnableHomeAddress and
' SendAddressLimit hold "On"/"Off", and PublicUserDefaultLogin holds "Enable"/"Disable". Copy
' carries the raw strings and copies ServerSetting through its own Copy, while Equals compares the
' three True/False flags as Booleans and the rest as text.
Option Explicit On
Option Strict On
Namespace UserAuth.Parameter
'------------------------------------------------------------------------------
' <summary>
' データオブジェクトクラス
' </summary>
'------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthMode")> _
Public Class CAuthMode

    ''' <summary>認証タイプ文字列</summary>
    Public Const AuthType_None As String = "None"
    Public Const AuthType_Server As String = "Server"
    Public Const AuthType_Device As String = "Device"
    Public Const AuthType_MiddleServer As String = "MiddleServer"
    Public Const PUDefaultLogin_Enable As String = "Enable"
    Public Const PUDefaultLogin_Disable As String = "Disable"

    ''' <summary>
    ''' 認証タイプ （認証なし：None　ＭＦＰ本体：Device　サーバー：Server）
    ''' </summary>
    Private myAuthType As String = ""
    ''' <summary>
    ''' Meant to hold one of the AuthType_ constants, but it starts empty and is never checked. An
    ''' empty or unknown value simply leaves IsAuthTypeServer False.
    ''' </summary>
    Public Property AuthType() As String
        Get
            Return Me.myAuthType
        End Get

        Set(ByVal value As String)
            Me.myAuthType = value
        End Set
    End Property

    ''' <summary>
    ''' User Info List on サーバー認証時にユーザコード取得の有無
    ''' </summary>
    Private myListOn As String = "False"
    ''' <summary>
    ''' User Info List on
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsListOn() As Boolean
        Get
            ' CType from String accepts "True" or "False" in any letter case, and numeric text,
            ' where "0" is False and other numbers are True. Any other text, including the empty
            ' string, raises InvalidCastException.
            Return CType(Me.myListOn, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter writes "True" or "False", which ListOn then returns as is.
            Me.myListOn = CType(Value, String)
        End Set
    End Property
    ''' <exclude/>
    Public Property ListOn() As String
        Get
            Return Me.myListOn
        End Get

        Set(ByVal value As String)
            Me.myListOn = value
        End Set
    End Property

    ''' <summary>
    ''' 被管理者数 認証タイプ：Device　時に設定可能
    ''' </summary>
    Private myAssignedAuthUser As String = "0"
    ''' <summary>
    ''' Kept as text with default "0", and not parsed or checked against the authentication type
    ''' here.
    ''' </summary>
    Public Property AssignedAuthUser() As String
        Get
            Return Me.myAssignedAuthUser
        End Get

        Set(ByVal value As String)
            Me.myAssignedAuthUser = value
        End Set
    End Property

    ''' <summary>
    ''' Public User有効・無効
    ''' </summary>
    Private myPublicUser As String = "False"
    ''' <summary>
    ''' Public User有効／無効（内部ステータス判定）
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsPublicUser() As Boolean
        Get
            ' Uses the IsListOn conversion rule, so PublicUser text that cannot be converted
            ' raises InvalidCastException here and in Equals.
            Return CType(Me.myPublicUser, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me.myPublicUser = CType(Value, String)
        End Set
    End Property
    ''' <exclude/>
    Public Property PublicUser() As String
        Get
            Return Me.myPublicUser
        End Get

        Set(ByVal value As String)
            Me.myPublicUser = value
        End Set
    End Property

    ''' <summary>
    ''' PublicUserDefaultLogin有効・無効
    ''' </summary>
    Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
    ''' <summary>
    ''' Default is "Disable". IsPublicUserDefaultLogin reads True only for text matching
    ''' PUDefaultLogin_Enable.
    ''' </summary>
    Public Property PublicUserDefaultLogin() As String
        Get
            Return Me.myPublicUserDefaultLogin
        End Get

        Set(ByVal value As String)
            Me.myPublicUserDefaultLogin = value
        End Set
    End Property

    ''' <summary>
    ''' Box Admin
    ''' </summary>
    Private myBoxAdmin As String = "False"
    ''' <summary>
    ''' Box Admin（内部ステータス判定）
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsBoxAdmin() As Boolean
        Get
            ' Uses the same CType conversion rule as IsListOn.
            Return CType(Me.myBoxAdmin, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me.myBoxAdmin = CType(Value, String)
        End Set
    End Property
    ''' <exclude/>
    Public Property BoxAdmin() As String
        Get
            Return Me.myBoxAdmin
        End Get

        Set(ByVal value As String)
            Me.myBoxAdmin = value
        End Set
    End Property

    ''' <summary>
    ''' Server設定項目
    ''' </summary>
    Private myServerSetting As New CServerSetting
    ''' <summary>
    ''' Created at construction. Copy and Equals use it without a Nothing check, so assigning
    ''' Nothing makes them raise NullReferenceException.
    ''' </summary>
    Public Property ServerSetting() As CServerSetting
        Get
            Return Me.myServerSetting
        End Get

        Set(ByVal value As CServerSetting)
            Me.myServerSetting = value
        End Set
    End Property

    ''' <summary>
    ''' ログインユーザのhome address
    ''' </summary>
    Private myEnableHomeAddress As String = ""
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEnableHomeAddress() As Boolean
        Get
            ' Reads True only for "On"; the initial empty string, "Off" and any other value read
            ' False. The setter writes only "On" or "Off", so the empty initial state cannot be
            ' restored through this view.
            Select Case Me.EnableHomeAddress
                Case "On"
                    Return True
                Case Else
                    Return False
            End Select
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                Me.myEnableHomeAddress = "On"
            Else
                Me.myEnableHomeAddress = "Off"
            End If
        End Set
    End Property
    Public Property EnableHomeAddress() As String
        Get
            Return Me.myEnableHomeAddress
        End Get
        Set(ByVal value As String)
            Me.myEnableHomeAddress = value
        End Set
    End Property

    ''' <summary>
    ''' ログインユーザが使用できるアドレス帳のアドレス数の制限有り/無し
    ''' </summary>
    Private mySendAddressLimit As String = ""
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSendAddressLimit() As Boolean
        Get
            ' Follows the IsEnableHomeAddress rule. The setter writes through the SendAddressLimit
            ' property instead of the field, with the same stored result.
            Select Case Me.SendAddressLimit
                Case "On"
                    Return True
                Case Else
                    Return False
            End Select
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                Me.SendAddressLimit = "On"
            Else
                Me.SendAddressLimit = "Off"
            End If
        End Set
    End Property
    Public Property SendAddressLimit() As String
        Get
            Return Me.mySendAddressLimit
        End Get
        Set(ByVal value As String)
            Me.mySendAddressLimit = value
        End Set
    End Property

    ''' <summary>
    ''' 新規オブジェクト生成
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' オブジェクトのコピーメソッド
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    Public Function Copy() As CAuthMode
        Dim info As New CAuthMode
        With info
            ' Flags are copied as raw strings, not through the Boolean views, so unconvertible
            ' text is carried over without raising. ServerSetting is copied through its own Copy
            ' rather than shared.
            .AuthType = Me.AuthType
            .ListOn = Me.ListOn
            .AssignedAuthUser = Me.AssignedAuthUser
            .PublicUser = Me.PublicUser
            .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
            .BoxAdmin = Me.BoxAdmin
            .ServerSetting = Me.ServerSetting.Copy
            .EnableHomeAddress = Me.EnableHomeAddress
            .SendAddressLimit = Me.SendAddressLimit
        End With

        Return info
    End Function

    ''' <summary>
    ''' オブジェクトの比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean

        With objInfo
            ' String members use ordinal, case-sensitive comparison, and this object's strings and
            ' objInfo must not be Nothing. The three True/False flags compare as Booleans, so
            ' "true" equals "True", while unconvertible text raises InvalidCastException.
            ' EnableHomeAddress and SendAddressLimit compare as text, so "" and "Off" differ
            ' though both read False.
            If Not (Me.AuthType.Equals(.AuthType)) Then
                Return False
            End If

            If Not (Me.IsListOn.Equals(.IsListOn)) Then
                Return False
            End If

            If Not (Me.AssignedAuthUser.Equals(.AssignedAuthUser)) Then
                Return False
            End If

            If Not (Me.IsPublicUser.Equals(.IsPublicUser)) Then
                Return False
            End If

            If Not (Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin)) Then
                Return False
            End If

            If Not (Me.IsBoxAdmin.Equals(.IsBoxAdmin)) Then
                Return False
            End If

            If Not (Me.ServerSetting.Equals(.ServerSetting)) Then
                Return False
            End If

            If Not (Me.EnableHomeAddress.Equals(.EnableHomeAddress)) Then
                Return False
            End If

            If Not (Me.SendAddressLimit.Equals(.SendAddressLimit)) Then
                Return False
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' 認証タイプサーバー判定
    ''' </summary>
    ''' <returns>サーバー認証の場合：True</returns>
    Public Function IsAuthTypeServer() As Boolean
        ' Equals runs on the constant, so a Nothing AuthType returns False rather than raising.
        ' The ordinal match makes "server" return False as well.
        If AuthType_Server.Equals(Me.AuthType) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' PublicUserDefaultLogin 利用設定（内部ステータス判定）
    ''' </summary>
    ''' <value>利用：true</value>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsPublicUserDefaultLogin() As Boolean
        Get
            ' Only text matching PUDefaultLogin_Enable reads True; the initial "Disable" and any
            ' other value read False. The setter writes only the two PUDefaultLogin_ constants.
            If (Me.myPublicUserDefaultLogin = CAuthMode.PUDefaultLogin_Enable) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                Me.myPublicUserDefaultLogin = CAuthMode.PUDefaultLogin_Enable
            Else
                Me.myPublicUserDefaultLogin = CAuthMode.PUDefaultLogin_Disable
            End If
        End Set
    End Property

End Class
End Namespace
