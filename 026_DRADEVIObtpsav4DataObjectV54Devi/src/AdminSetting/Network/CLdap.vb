' Describes the LDAP server configuration under the type name Ldap: an enable switch, which of the
' registered servers is the default, which of Fax, Email or Ifax is the default display, and the
' server list itself. The constructor picks server 1 and Email. The Boolean helper properties,
' which XmlSerializer ignores, translate these texts for callers. Copy and Equals carry or compare
' only the four stored members.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' LDAPサーバー
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ldap")> _
        Public Class CLdap

        ''' <summary>LDAPServerList MAX</summary>
        Public Const LDAPServerList_MAX As Integer = 5

        ''' <summary>DefaultServerList1</summary>
        Public Const LdapServer1 As String = "1"

        ''' <summary>DefaultServerList2</summary>
        Public Const LdapServer2 As String = "2"

        ''' <summary>DefaultServerList3</summary>
        Public Const LdapServer3 As String = "3"

        ''' <summary>DefaultServerList4</summary>
        Public Const LdapServer4 As String = "4"

        ''' <summary>DefaultServerList5</summary>
        Public Const LdapServer5 As String = "5"

        ''' <summary>FAX</summary>
        Public Const DefaultDisplay_Fax As String = "Fax"

        ''' <summary>メール</summary>
        Public Const DefaultDisplay_Email As String = "Email"

        ''' <summary>iFax</summary>
        Public Const DefaultDisplay_Ifax As String = "Ifax"

        Private myEnable As String                  'LDAPサーバー設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myDefaultServer As String                  '初期化設定
        Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property

        Private myDefaultDisplay As String                  '宛先の設定
        Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal Value As String)
                myDefaultDisplay = Value
            End Set
        End Property

        Private myServerList As New CLDAPServerList
        ''' <summary>
        ''' The serializer writes this list as an unqualified XML array whose items are Server
        ''' elements, each read back as a CLdapServer.
        ''' </summary>
        <XmlArrayItem(ElementName:="Server", Type:=GetType(Device.AdminSetting.Network.Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
            XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property ServerList() As CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal Value As CLDAPServerList)
                myServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Without Option Strict, the Boolean False becomes the text False in this String
            ' field. IsEnable later parses that text back.
            myEnable = False
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New CLDAPServerList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CLdap
            Dim ret As New CLdap()

            With ret
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                ' ServerList goes through CLDAPServerList.Copy. The three strings are shared,
                ' which is harmless because .NET strings are immutable.
                .ServerList = Me.ServerList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            With objInfo

                ' String members are compared ordinally and case-sensitively, so DefaultDisplay
                ' values Email and email differ.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.DefaultServer.Equals(.DefaultServer) Then
                    Return (False)
                End If
                If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then
                    Return (False)
                End If
                If Not Me.ServerList.Equals(.ServerList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' LDAPサーバー設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>LDAPサーバー設定(bit)</value>
        ''' <returns>LDAPサーバー設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The Enable text is parsed by VB's String-to-Boolean rules: True or False in any
                ' case, or a number where zero means False. Any other text throws
                ' InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the text True or False, which Equals then compares as a
                ' string.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 宛先の設定[比較]FAXビット比較用メソッド
        ''' </summary>
        ''' <value>宛先の設定(bit)</value>
        ''' <returns>宛先の設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' The three IsDefaultDisp getters test one shared field, so at most one of them is
                ' True at a time. A DefaultDisplay of Nothing makes each of them throw
                ' NullReferenceException.
                Return (myDefaultDisplay.Equals(DefaultDisplay_Fax))
            End Get
            Set(ByVal value As Boolean)
                ' Setting True switches the display to Fax, and setting False changes nothing. For
                ' example, with Email stored, IsDefaultDispFax = True gives Fax and
                ' IsDefaultDispEmail turns False. A later IsDefaultDispFax = False leaves Fax in
                ' place, so moving away from Fax takes setting another flag to True.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Fax
                Else
                    '処理なし
                End If
            End Set
        End Property

        ''' <summary>
        ''' 宛先の設定[比較]メールビット比較用メソッド
        ''' </summary>
        ''' <value>宛先の設定(bit)</value>
        ''' <returns>宛先の設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return (myDefaultDisplay.Equals(DefaultDisplay_Email))
            End Get
            Set(ByVal value As Boolean)
                ' Same pattern for Email: only an assignment of True has any effect.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Email
                Else
                    '処理なし
                End If
            End Set
        End Property

        ''' <summary>
        ''' 宛先の設定[比較]iFaxビット比較用メソッド
        ''' </summary>
        ''' <value>宛先の設定(bit)</value>
        ''' <returns>宛先の設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                Return (myDefaultDisplay.Equals(DefaultDisplay_Ifax))
            End Get
            Set(ByVal value As Boolean)
                ' Same pattern for Ifax. To move away from Ifax, set IsDefaultDispFax or
                ' IsDefaultDispEmail to True.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                Else
                    '処理なし
                End If
            End Set
        End Property

    End Class

End Namespace
