' Holds LDAP client settings: an on/off flag, the number of the default server as text, and a list
' of server entries serialized as "Server" elements. IsEnable gives a Boolean view of the flag and
' is kept out of the XML. Copy clones the server list through the list's own Copy. Equals compares
' the three fields in order and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' XmlSerializer writes this class under the XML type name "Ldap".
''' </summary>
<System.Xml.Serialization.XmlType("Ldap")> _
Public Class CLdap

#Region "Constructor"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ カプセル内部 メンバ変数 初期値設定　
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        ' 内部メンバ変数初期化
        myEnable = "False"
        ' The default server starts as "1", the first of the five server numbers below.
        myDefaultServer = LdapServer1
        myServerList = New CLDAPServerList
    End Sub
#End Region

#Region "Enum & Const Definition"
    ''' <summary>
    ''' Public value of 5 for other code to read; this class does not check ServerList against it.
    ''' </summary>
    Public Const LDAPServerList_MAX As Integer = 5
    ''' <summary>
    ''' The five server numbers are text, "1" through "5", matching the type of DefaultServer. The
    ''' DefaultServer setter does not restrict it to these values.
    ''' </summary>
    Public Const LdapServer1 As String = "1"
    Public Const LdapServer2 As String = "2"
    Public Const LdapServer3 As String = "3"
    Public Const LdapServer4 As String = "4"
    Public Const LdapServer5 As String = "5"
#End Region

#Region "Member"
    ''' <summary>
    ''' The flag is stored as text so XmlSerializer writes it as "True"/"False"; IsEnable converts
    ''' it.
    ''' </summary>
    Private myEnable As String
    Private myDefaultServer As String
    Private myServerList As CLDAPServerList
#End Region

#Region "Properties"

#Region "Enable"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Enable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
#End Region

#Region "DefaultServer"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' DefaultServer
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property DefaultServer() As String
        Get
            Return Me.myDefaultServer
        End Get
        Set(ByVal Value As String)
            ' Any string is stored here without checking, including numbers outside "1" to "5".
            Me.myDefaultServer = Value
        End Set
    End Property
#End Region

#Region "ServerList"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' ServerList
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
    System.Xml.Serialization.XmlArrayItem("Server", GetType(CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ServerList() As CLDAPServerList
        Get
            ' The attributes on this property make XmlSerializer write the list as an unqualified
            ' array whose items are "Server" elements of type CLdapServer.
            Return Me.myServerList
        End Get
        Set(ByVal Value As CLDAPServerList)
            Me.myServerList = Value
        End Set
    End Property
#End Region

#End Region

#Region "Functions"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を複製します。
    ''' </summary>
    ''' <returns>複製したクラス</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CLdap

        ' インスタンス生成
        Dim objClass As CLdap = New CLdap

        ' クラス内容をコピー
        With objClass

            ' Strings are assigned directly because they are immutable.
            .Enable = Enable
            .DefaultServer = DefaultServer
            ' The server list is cloned through its own Copy rather than shared. If ServerList is
            ' Nothing, this line throws NullReferenceException.
            .ServerList = ServerList.Copy()
        End With

        Return objClass
    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <returns>True:等しい / False:等しくない</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CLdap) As Boolean

        ' The result starts as False so that each Exit Function reports "not equal".
        Equals = False

        ' objInfo must not be Nothing, because accessing its members throws
        ' NullReferenceException.
        With objInfo

            If Me.Enable.Equals(.Enable) = False Then Exit Function
            ' The comparison is ordinal and case-sensitive, so "1" against " 1" is a mismatch.
            If Me.DefaultServer.Equals(.DefaultServer) = False Then Exit Function
            ' Server entries are compared by the list's own Equals.
            If Me.ServerList.Equals(.ServerList) = False Then Exit Function
        End With

        Return True
    End Function
#End Region

#Region "Boolean Properties"

#Region "IsEnable"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Enableの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CType accepts "True"/"False" in any case and numeric text. An empty string or other
            ' text throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "True" or "False", the same form the constructor uses.
            myEnable = CType(Value, String)
        End Set
    End Property
#End Region

#End Region

End Class
End Namespace
