' Holds the LDAP settings that XmlSerializer writes under the type name Ldap: an enable flag, the
' default server number, the default destination display and a list of servers. The constructor
' sets the flag to False, the default server to 1 and the display to Email. The display is one
' text field with three Boolean views, IsDefaultDispFax, IsDefaultDispEmail and IsDefaultDispIfax,
' which act like a group of options: setting one to True selects it. Copy and Equals cover the
' four serialized members.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Network

    ''' <summary>
    ''' Network情報・LDAP設定情報
    ''' </summary>
    ''' <remarks>
    ''' NetworkConfigデータに依存する処理はここに記述する
    ''' </remarks>
    ''' <history>
    ''' [public]	2014/06/26	新規作成
    ''' </history>
    <XmlType("Ldap")> _
    Public Class CLdap

        ''' <summary>初期値設定</summary>
        ''' <remarks>ヌルだった場合の初期値等変換が必要な場合に記載</remarks>
        Public Sub New()
            myEnable = False.ToString
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New Parameter.CLDAPServerList

        End Sub

        ''' <summary>LDAP 有効化</summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>デフォルトサーバー設定</summary>
        ''' <remarks>LDAP Name情報のインデックス番号指定</remarks>
        Private myDefaultServer As String
        ''' <summary>デフォルト表示</summary>
        ''' <remarks>デフォルトで表示する宛先</remarks>
        Private myDefaultDisplay As String
        ''' <summary>サーバーリスト</summary>
        ''' <remarks></remarks>
        Private myServerList As Parameter.CLDAPServerList

#Region " ####CONST#### "
        ''' <summary>ServerList 最大個数</summary>
        ''' <remarks></remarks>
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>
        ''' The five server numbers are the texts 1 to 5, one per slot allowed by
        ''' LDAPServerList_MAX. DefaultServer itself is free text, and this class does not check it
        ''' against ServerList.
        ''' </summary>
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"
        ''' <summary>
        ''' DefaultDisplay holds one of these three texts, and each IsDefaultDisp property compares
        ''' against exactly one of them.
        ''' </summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"
#End Region

#Region " ####PROPERTY#### "
        ''' <summary>LDAP 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>デフォルトサーバー設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>LDAP Name情報のインデックス番号指定</remarks>
        Public Property DefaultServer() As String
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
            Get
                Return myDefaultServer
            End Get
        End Property

        ''' <summary>デフォルト表示</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>デフォルトで表示する宛先</remarks>
        Public Property DefaultDisplay() As String
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
            Get
                Return myDefaultDisplay
            End Get
        End Property

        ''' <summary>サーバーリスト</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), _
         XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Set(ByVal value As Parameter.CLDAPServerList)
                ' The XmlArray attributes on this property write the list as a ServerList element
                ' that holds one unqualified Server element per CLdapServer entry. The setter
                ' stores the given list itself, not a copy.
                myServerList = value
            End Set
            Get
                Return myServerList
            End Get
        End Property
#End Region

#Region " ####METHOD#### "
        ''' <summary>
        ''' コピーメソッド
        ''' Deep Copy に使用する
        ''' </summary>
        ''' <returns>コピーした値タイプオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdap
            ' Strings are shared, which works because they are immutable. ServerList is copied
            ' through its own Copy, so the result does not share the list object.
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
        ''' 同一性の確認
        ''' 値タイプの場合はこのメソッドを実装し、内容物で比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容物が等しい／False:内容物が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
            ' Stops at the first difference in declaration order. Text compares by ordinal value,
            ' and a Nothing argument or member throws NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False
                If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then Return False
                If Not Me.ServerList.Equals(.ServerList) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " ####PROPERTY##### "
        ''' <summary>LDAP 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' The Boolean becomes the text True or False by implicit conversion, as in CIpp.
                myEnable = value
            End Set
            Get
                ' Reading converts the text back to Boolean; text that is not a Boolean word, for
                ' example On, throws InvalidCastException.
                Return myEnable
            End Get
        End Property

        ''' <summary>デフォルト表示</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Set(ByVal value As Boolean)
                ' Only True has an effect; setting False leaves DefaultDisplay unchanged. A
                ' different choice is made by setting that choice's property to True, which also
                ' makes this one read False.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
            Get
                ' This is a case sensitive match against Fax, and a Nothing DefaultDisplay throws
                ' here.
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
        End Property

        ''' <summary>デフォルト表示</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Set(ByVal value As Boolean)
                ' Follows the same select-on-True rule as IsDefaultDispFax, choosing Email.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
        End Property

        ''' <summary>デフォルト表示</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Set(ByVal value As Boolean)
                ' Follows the same select-on-True rule, choosing Ifax; for example, after this is
                ' set to True, IsDefaultDispEmail reads False.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
        End Property

#End Region

    End Class
End Namespace
