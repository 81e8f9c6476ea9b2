'******************************************************************************
'*   DataObject for Ldap
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ldap オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Ldap")> _
	Public Class CLdap


		'------------------
		' Public Const
		Public Const LDAPServerList_MAX As Integer = 5

		' LdapServer
		Public Const LdapServer1 As String = "1"
		Public Const LdapServer2 As String = "2"
		Public Const LdapServer3 As String = "3"
		Public Const LdapServer4 As String = "4"
		Public Const LdapServer5 As String = "5"


		'-------------
		' Member Feild
        Private myEnable As String = "False"
        ''' <summary>
        ''' Holds the default server as the text "1", which matches LdapServer1. Nothing checks it
        ''' against LdapServer1..LdapServer5 or LDAPServerList_MAX, so any string set through
        ''' DefaultServer is kept as is.
        ''' </summary>
        Private myDefaultServer As String = "1"     ' デフォルト ＬＤＡＰサーバ
        ''' <summary>
        ''' Built eagerly because Copy and Equals call methods on ServerList without a Nothing
        ''' check. If Nothing is assigned through the property, both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myServerList As CLDAPServerList = New CLDAPServerList()


		'-----------
		' Property
        ''' <summary>
        ''' LDAP検索
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルト ＬＤＡＰサーバ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property


        ''' <summary>
        ''' LDAPサーバ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		<XmlArrayItem(ElementName:="Server", Type:=GetType(CLdapServer), Form:=XmlSchemaForm.Unqualified)> _
		<XmlArray(Form:=XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal Value As CLDAPServerList)
                myServerList = Value
            End Set
        End Property


        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
		Public Sub New()
		End Sub


        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Function Copy() As CLdap
			Dim obj As New CLdap

			With obj
				.Enable = Me.Enable
				.DefaultServer = Me.DefaultServer
                ' Uses the list's own Copy rather than assigning the same reference, so the two
                ' CLdap objects do not hold one shared list instance.
                .ServerList = Me.ServerList.Copy()
			End With

            Return (obj)
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean

			With objInfo
                ' Checks fields in order and returns at the first mismatch. String.Equals is
                ' ordinal and case-sensitive, so "false" and "False" differ. A Nothing argument,
                ' or Nothing in Me.Enable, throws. Nothing in the other object's field just gives
                ' False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.DefaultServer.Equals(.DefaultServer) Then
                    Return (False)
                ElseIf Not Me.ServerList.Equals(.ServerList) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

#Region " For V1 Compatible "
		''' <summary>
		''' LDAP検索 (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CType from String to Boolean accepts "True"/"False" in any case, and numeric
				' text (for example "0" gives False). Other text, such as "", throws
				' InvalidCastException.
				Return (CType(myEnable, Boolean))
			End Get
			Set(ByVal Value As Boolean)
				' Writes "True" or "False", the same form as the field's default, so Enable and
				' IsEnable round-trip. IsEnable is XmlIgnore, so only the string form reaches the
				' XML.
				myEnable = CType(Value, String)
			End Set
		End Property
#End Region

    End Class

End Namespace
