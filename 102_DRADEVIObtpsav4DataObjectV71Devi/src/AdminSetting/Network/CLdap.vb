' Holds the LDAP settings, serialized as Ldap: an on/off flag kept as text, which of five numbered
' servers is the default, which of three display choices ("Fax", "Email", "Ifax") is the default,
' and the server list itself. Copy and Equals walk the four stored members in the same order and
' handle the server list through its own methods. The IsEnable and IsDefaultDisp* Boolean
' properties are excluded from XML and act only as views over the same string fields.
Namespace AdminSetting.Network

    ''' <summary>
    ''' CLdap
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Ldap")> _
Public Class CLdap

        ''' <summary>Enable LDAP</summary>
        ''' <remarks>True(ON):On,False(OFF):Off</remarks>
        Private myEnable As String = "False"

        ''' <summary>DefaultServer</summary>
        ''' <remarks>ServerNo("1" - "5")</remarks>
        Private myDefaultServer As String = LdapServer1

        ''' <summary>DefaultDisplay</summary>
        ''' <remarks>DefaultDisplay("Fax" - "EMail" - "Ifax")</remarks>
        Private myDefaultDisplay As String = DefaultDisplay_Email

        ''' <summary>ServerList()</summary>
        ''' <remarks>CLdapServerList</remarks>
        Private myServerList As New Parameter.CLDAPServerList

        ''' <summary>LDAP Server(1)</summary>
        Public Const LdapServer1 As String = "1"
        ''' <summary>LDAP Server(2)</summary>
        Public Const LdapServer2 As String = "2"
        ''' <summary>LDAP Server(3)</summary>
        Public Const LdapServer3 As String = "3"
        ''' <summary>LDAP Server(4)</summary>
        Public Const LdapServer4 As String = "4"
        ''' <summary>LDAP Server(5)</summary>
        Public Const LdapServer5 As String = "5"

        ''' <summary>Maximum of LDAP Server List</summary>
        Public Const LDAPServerList_MAX As Integer = 5

        ''' <summary>Fax</summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        ''' <summary>Email</summary>
        Public Const DefaultDisplay_Email As String = "Email"
        ''' <summary>Ifax</summary>
        Public Const DefaultDisplay_Ifax As String = "Ifax"

        ''' <summary>Enable</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        Public Property Enable() As String
            Get
                ' Starts as "False". IsEnable converts this same text to and from Boolean.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>DefaultServer</summary>
        ''' <value>ServerNo("1" - "5")</value>
        ''' <returns>ServerNo("1" - "5")</returns>
        Public Property DefaultServer() As String
            Get
                ' Defaults to LdapServer1 ("1"). LdapServer1 to LdapServer5 give "1" to "5",
                ' matching LDAPServerList_MAX of 5, but the setter does not check the range.
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set

        End Property

        ''' <summary>DefaultDisplay</summary>
        ''' <value>DefaultDisplay("Fax" - "EMail" - "Ifax")</value>
        ''' <returns>DefaultDisplay("Fax" - "EMail" - "Ifax")</returns>
        Public Property DefaultDisplay() As String
            Get
                ' Defaults to DefaultDisplay_Email ("Email"). The IsDefaultDisp* getters compare
                ' ordinally and case-sensitively, so a value such as "EMail" matches none of the
                ' three.
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set

        End Property

        ''' <summary>ServerList</summary>
        ''' <value>CLdapServerList</value>
        ''' <returns>CLdapServerList</returns>
        <System.Xml.Serialization.XmlArrayItem("Server", GetType(Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                ' The XmlArray and XmlArrayItem attributes make XML write this list as one element
                ' holding an unqualified Server element for each CLdapServer item.
                Return Me.myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                ' Nothing is accepted here, but Copy and Equals then throw because they call
                ' ServerList members.
                Me.myServerList = value
            End Set
        End Property

        ''' <summary>
        ''' CLdap
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーされた自身</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdap
            ' The three strings can be shared with the new instance because they are immutable;
            ' only the server list needs its own Copy.
            Dim objNew As New CLdap

            objNew.Enable = Me.Enable
            objNew.DefaultServer = Me.DefaultServer
            objNew.DefaultDisplay = Me.DefaultDisplay
            objNew.ServerList = Me.ServerList.Copy()

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean

            ' objInfo must not be Nothing. Members are compared in declaration order with ordinal
            ' string comparison, and the first difference returns False without checking the rest.
            With objInfo
                ' メンバ変数ごとに比較する
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False
                If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then Return False
                If Not Me.ServerList.Equals(.ServerList) Then Return False
            End With

            'すべての判定をパスした場合、等しいと判定する
            Return True

        End Function

        ''' <summary>Is Enable?</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        ''' <remarks>bit</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit conversion from the stored text: "True" and "False" convert, numeric
                ' text converts by zero or nonzero, and anything else throws InvalidCastException.
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>Is DefaultDispFax?</summary>
        ''' <value>True : Fax / False : Not Fax</value>
        ''' <returns>True : Fax / False : Not Fax</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
                Public Property IsDefaultDispFax() As Boolean
            Get
                ' True only when the stored text is exactly "Fax". All three IsDefaultDisp*
                ' getters read the same field with distinct constants, so at most one of them is
                ' True at a time.
                Return (Me.myDefaultDisplay.Equals(DefaultDisplay_Fax))
            End Get
            Set(ByVal value As Boolean)
                ' Setting False does nothing. For example, setting IsDefaultDispFax to False while
                ' the value is "Fax" leaves it "Fax"; the choice changes only when one of the
                ' three properties is set to True.
                If value Then
                    Me.myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

        ''' <summary>Is DefaultDispEmail?</summary>
        ''' <value>True : Email / False : Not Email</value>
        ''' <returns>True : Email / False : Not Email</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return (Me.myDefaultDisplay.Equals(DefaultDisplay_Email))
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Same rule as IsDefaultDispFax: True stores "Email", and False leaves the
                    ' current choice untouched.
                    Me.myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        ''' <summary>Is DefaultDispIfax?</summary>
        ''' <value>True : Ifax / False : Not Ifax</value>
        ''' <returns>True : Ifax / False : Not Ifax</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                Return (Me.myDefaultDisplay.Equals(DefaultDisplay_Ifax))
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' True stores "Ifax"; False is ignored, as in the other two display setters.
                    Me.myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property

     End Class

End Namespace
