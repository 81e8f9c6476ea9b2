' Holds one authentication-mode setting as text fields plus a nested server setting, shaped for
' XML serialization. Copy builds a new instance and copies the server setting through its own
' Copy. Equals walks the same fields and passes the last one to the server setting's Equals. The
' XmlIgnore Boolean properties read and write the same backing fields as the string properties, so
' the text form is what gets serialized and code can use either view.
Namespace UserAuth.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
Public Class CAuthMode
    Private myAuthType As String = ""
    ''' <summary>
    ''' Shared with IsListOn, whose getter converts this text to Boolean; text other than "True",
    ''' "False" or a number makes that getter throw InvalidCastException.
    ''' </summary>
    Private myListOn As String = "False"
    Private myAssignedAuthUser As String = "0"
    Private myPublicUser As String = "False"
    Private myBoxAdmin As String = "False"
    ''' <summary>
    ''' Created up front so Copy and Equals can call into it without a Nothing check; the property
    ''' must stay non-Nothing for both to work.
    ''' </summary>
    Private myServerSetting As New CServerSetting

#Region "Property"
    ''' <summary>認証タイプ</summary>
    Public Property AuthType() As String
        Get
            Return myAuthType
        End Get
        Set(ByVal Value As String)
            myAuthType = Value
        End Set
    End Property

    ''' <summary>ListONフラグ</summary>
    Public Property ListOn() As String
        Get
            Return myListOn
        End Get
        Set(ByVal Value As String)
            myListOn = Value
        End Set
    End Property

    ''' <summary>AssignedAuthUser</summary>
    Public Property AssignedAuthUser() As String
        Get
            Return myAssignedAuthUser
        End Get
        Set(ByVal Value As String)
            myAssignedAuthUser = Value
        End Set
    End Property

    ''' <summary>PublicUser</summary>
    Public Property PublicUser() As String
        Get
            Return myPublicUser
        End Get
        Set(ByVal value As String)
            myPublicUser = value
        End Set

    End Property

    ''' <summary>BoxAdmin</summary>
    Public Property BoxAdmin() As String
        Get
            Return myBoxAdmin
        End Get
        Set(ByVal value As String)
            myBoxAdmin = value
        End Set
    End Property

    ''' <summary>ServerSetting</summary>
    Public Property ServerSetting() As CServerSetting
        Get
            Return myServerSetting
        End Get
        Set(ByVal value As CServerSetting)
            myServerSetting = value
        End Set
    End Property

#End Region

#Region "インスタンス設定"

    ''' <summary>
    ''' Strings are immutable, so sharing them is enough. ServerSetting goes through its own Copy,
    ''' so editing the copy's server setting does not touch this instance.
    ''' </summary>
    Public Function Copy() As CAuthMode
        Dim objNewInfo As New CAuthMode

        With objNewInfo
            .AuthType = Me.AuthType
            .ListOn = Me.ListOn
            .AssignedAuthUser = Me.AssignedAuthUser
            .PublicUser = Me.PublicUser
            .BoxAdmin = Me.BoxAdmin
            .ServerSetting = Me.ServerSetting.Copy
        End With

        Return objNewInfo
    End Function

    ''' <summary>
    ''' Uses String.Equals, which is ordinal and case-sensitive, and returns False at the first
    ''' difference: ListOn "True" against "true" counts as unequal. objInfo and the compared fields
    ''' on this side must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthMode) As Boolean

        With objInfo
            If Me.AuthType.Equals(.AuthType) = False Then Return False
            If Me.ListOn.Equals(.ListOn) = False Then Return False
            If Me.AssignedAuthUser.Equals(.AssignedAuthUser) = False Then Return False
            If Me.PublicUser.Equals(.PublicUser) = False Then Return False
            If Me.BoxAdmin.Equals(.BoxAdmin) = False Then Return False
            If Me.ServerSetting.Equals(.ServerSetting) = False Then Return False
        End With

        Return True

    End Function

#End Region

#Region "Method"

#Region "［Check］認証タイプ"
    Public Function IsAuthTypeServer() As Boolean
        ' Equals is called on the constant, so an AuthType of Nothing gives False instead of
        ' throwing. The match is case-sensitive, so "server" also gives False.
        If AuthType_Server.Equals(Me.AuthType) Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

    ''' <summary>ListOn</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsListOn() As Boolean
        Get
            ' The stored text is converted to Boolean ("True" gives True, "False" gives False).
            ' The setter writes the Boolean back as "True" or "False", which is the same text
            ' ListOn returns.
            Return myListOn
        End Get
        Set(ByVal Value As Boolean)
            myListOn = Value
        End Set
    End Property

    ''' <summary>PublicUser</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPublicUser() As Boolean
        Get
            Return myPublicUser
        End Get
        Set(ByVal value As Boolean)
            myPublicUser = value
        End Set

    End Property

    ''' <summary>BoxAdmin</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsBoxAdmin() As Boolean
        Get
            Return myBoxAdmin
        End Get
        Set(ByVal value As Boolean)
            myBoxAdmin = value
        End Set
    End Property

#Region "Definition"

    ''' <summary>AuthType設定値 : なし</summary>
    Public Const AuthType_None As String = "None"
    ''' <summary>AuthType設定値 : サーバー機器管理</summary>
    Public Const AuthType_Server As String = "Server"
    ''' <summary>AuthType設定値 : 機器独立管理</summary>
    Public Const AuthType_Device As String = "Device"
    ''' <summary>AuthType設定値 : 中間サーバ</summary>
    Public Const AuthType_MiddleServer As String = "MiddleServer"

#End Region

    ''' <summary>Whether users may be given administrator rights (On/Off; bulk maintenance, 004).</summary>
    Public Property AuthorityPermission() As String

    ''' <summary>
    ''' Derived from AuthorityPermission, so only that string goes into the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsAuthorityPermission() As Boolean
        Get
            ' Nothing and "Off" both give False; only a value equal to "On" gives True.
            Return AuthorityPermission = "On"
        End Get
    End Property

End Class
End Namespace
