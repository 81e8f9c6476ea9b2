' Holds the LDAP lookup settings. Enable is a flag kept as "True"/"False" text. Other fields
' record which server is the default and whether fax or e-mail addresses are shown by default. A
' nested server list is serialized as an array of Server elements. Boolean wrapper properties read
' and write the flag and the display choice and are kept out of XML. Copy and Equals both cover
' the four stored members.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("Ldap")> _
  Public Class CLdap

#Region "class variable"
    Private myEnable As String = "False"
    ''' <summary>
    ''' Starts at LdapServer1, "1". The setter takes any string, so nothing in this class limits the
    ''' value to "1" through "5".
    ''' </summary>
    Private myDefaultServer As String = LdapServer1
    ''' <summary>
    ''' Starts on "Email", so on a new instance IsDefaultDispEmail is True and IsDefaultDispFax is
    ''' False.
    ''' </summary>
    Private myDefaultDisplay As String = DefaultDisplay_Email
    ''' <summary>
    ''' Serialized through the ServerList property's XmlArray attributes. Each item is written as an
    ''' unqualified Server element of type CLdapServer.
    ''' </summary>
    Private myServerList As Parameter.CLDAPServerList = New Parameter.CLDAPServerList()

#End Region

#Region "変数"
    Public Const LDAPServerList_MAX As Integer = 5

    Public Const LdapServer1 As String = "1"
    Public Const LdapServer2 As String = "2"
    Public Const LdapServer3 As String = "3"
    Public Const LdapServer4 As String = "4"
    Public Const LdapServer5 As String = "5"
    Public Const DefaultDisplay_Fax As String = "Fax"
    Public Const DefaultDisplay_Email As String = "Email"

#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：ldap設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：標準設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property DefaultServer() As String
        Get
            Return Me.myDefaultServer
        End Get
        Set(ByVal Value As String)
            Me.myDefaultServer = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：標準表示設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property DefaultDisplay() As String
        Get
            Return Me.myDefaultDisplay
        End Get
        Set(ByVal Value As String)
            Me.myDefaultDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：ServerList設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    <XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
    XmlArrayItemAttribute("Server", GetType(Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ServerList() As Parameter.CLDAPServerList
        Get
            Return Me.myServerList
        End Get
        Set(ByVal Value As Parameter.CLDAPServerList)
            Me.myServerList = Value
        End Set
    End Property


#End Region
#Region "コンストラクタ"
#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CLdap
        ' Strings are shared as they are, since they are immutable; the server list goes through
        ' its own Copy.
        Dim objInfo As New CLdap()
        With objInfo
            .Enable = Me.Enable
            .DefaultServer = Me.DefaultServer
            .DefaultDisplay = Me.DefaultDisplay
            .ServerList = Me.ServerList.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
        ' Compares the three strings ordinally and then the server list, stopping at the first
        ' difference. A Nothing argument raises NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False
            If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then Return False
            If Not Me.ServerList.Equals(.ServerList) Then Return False
        End With
        Return True

    End Function

#End Region

    ''' <summary>
    ''' ・プロパティ：(bool)ldap設定
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' The setter's CStr stores "True" or "False", which CBool reads back. Text that is
            ' neither Boolean nor numeric, such as "", makes this getter throw
            ' InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property

#Region "別アクセスプロパティ"
    ''' <summary>
    ''' ・プロパティ：(bool)標準表示設定「Faxアドレスを表示」
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsDefaultDispFax() As Boolean
        Get
            ' The two display properties are complements only while myDefaultDisplay holds "Fax"
            ' or "Email". Any other text makes both getters return False.
            Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
        End Get
        Set(ByVal Value As Boolean)
            ' Clearing the Fax flag switches to Email rather than leaving the choice unset. For
            ' example, setting IsDefaultDispFax = False and then reading IsDefaultDispEmail gives
            ' True.
            If Value = True Then
                myDefaultDisplay = DefaultDisplay_Fax
            Else
                myDefaultDisplay = DefaultDisplay_Email
            End If
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：(bool)標準表示設定「Emailアドレスを表示」
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsDefaultDispEmail() As Boolean
        Get
            Return myDefaultDisplay.Equals(DefaultDisplay_Email)
        End Get
        Set(ByVal Value As Boolean)
            ' Mirrors IsDefaultDispFax: setting False here stores "Fax".
            If Value = True Then
                myDefaultDisplay = DefaultDisplay_Email
            Else
                myDefaultDisplay = DefaultDisplay_Fax
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
