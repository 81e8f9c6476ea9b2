Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' LDAP設定
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(TypeName:="Ldap")> _
	Public Class CLdap
		''' <summary>
		''' NW設定が可能なLDAPサーバーの数
		''' </summary>
		''' <remarks></remarks>
		Public Const LDAPServerList_MAX As Integer = 5
		''' <summary>
		''' デフォルトサーバーの設定（1）
		''' </summary>
		''' <remarks></remarks>
		Public Const LdapServer1 As String = "1"
		''' <summary>
		''' デフォルトサーバーの設定（2）
		''' </summary>
		''' <remarks></remarks>
		Public Const LdapServer2 As String = "2"
		''' <summary>
		''' デフォルトサーバーの設定（3）
		''' </summary>
		''' <remarks></remarks>
		Public Const LdapServer3 As String = "3"
		''' <summary>
		''' デフォルトサーバーの設定（4）
		''' </summary>
		''' <remarks></remarks>
		Public Const LdapServer4 As String = "4"
		''' <summary>
		''' デフォルトサーバーの設定（5）
		''' </summary>
		''' <remarks></remarks>
		Public Const LdapServer5 As String = "5"

		''' <summary>
		''' 初期表示
		''' </summary>
		''' <remarks></remarks>
		Public Const DefaultDisplay_Fax As String = "Fax"
		Public Const DefaultDisplay_Email As String = "Email"
		Public Const DefaultDisplay_Ifax As String = "Ifax"

		''' <summary>
		''' LDAP 認証 マルチベンダー有効にするかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = "False"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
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
		''' デフォルトサーバーの設定
		''' </summary>
		''' <remarks></remarks>
		Private myDefaultServer As String = "1"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <remarks></remarks>
		Public Property DefaultServer() As String
			Get
				Return myDefaultServer
			End Get
			Set(ByVal Value As String)
				' The setter does not check the value against LdapServer1 to LdapServer5. The
				' default "1" matches LdapServer1.
				myDefaultServer = Value
			End Set
		End Property
		''' <summary>
		''' 初期表示の設定
		''' </summary>
		''' <remarks></remarks>
		Private myDefaultDisplay As String = DefaultDisplay_Email
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <remarks></remarks>
		Public Property DefaultDisplay() As String
			Get
				Return myDefaultDisplay
			End Get
			Set(ByVal Value As String)
				myDefaultDisplay = Value
			End Set
		End Property
		''' <summary>
		''' LDAPサーバーリスト
		''' </summary>
		''' <remarks></remarks>
		Private myServerList As New CLDAPServerList
		''' <summary>
		''' The list is written as an unqualified wrapper element. It holds one unqualified "Server"
		''' element per CLdapServer entry.
		''' </summary>
		<XmlArray(Form:=XmlSchemaForm.Unqualified)> _
		<XmlArrayItemAttribute("Server", GetType(CLdapServer), Form:=XmlSchemaForm.Unqualified)> _
		Public Property ServerList() As CLDAPServerList
			Get
				Return myServerList
			End Get
			Set(ByVal value As CLDAPServerList)
				myServerList = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

		End Sub

		''' <summary>
		''' すべての情報をコピーした新しいインスタンス生成し
		''' その参照を返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CLdap
			' ServerList is rebuilt through its own Copy, so edits to the copy's servers stay
			' separate. The string fields can be shared because strings are immutable.
			Dim objCopyInfo As New CLdap
			With objCopyInfo
				.Enable = Me.Enable
				.DefaultServer = Me.DefaultServer
				.DefaultDisplay = Me.DefaultDisplay
				.ServerList = Me.ServerList.Copy
			End With
			Return objCopyInfo
		End Function

		''' <summary>
		''' 比較を行ない、等しければTrueを返す
		''' </summary>
		''' <param name="objInfo">比較対象のインスタンス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CLdap) As Boolean
			' Fields are checked in order, and the first mismatch returns False. The comparison is
			' ordinal and case-sensitive. A Nothing argument throws NullReferenceException.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.DefaultServer.Equals(.DefaultServer) = False Then Return False
				If Me.DefaultDisplay.Equals(.DefaultDisplay) = False Then Return False
				If Me.ServerList.Equals(.ServerList) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsEnable() As Boolean
			Get
				' The String-to-Boolean conversion here needs "True", "False" or numeric text; any
				' other text throws InvalidCastException on read. Setting writes "True" or
				' "False". The property is kept out of the XML, and Enable carries the value
				' there.
				Return myEnable
			End Get
			Set(ByVal value As Boolean)
				myEnable = value
			End Set
		End Property
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsDefaultDispFax() As Boolean
			Get
				' This is True only for the exact text "Fax". A DefaultDisplay outside the three
				' constants makes all three IsDefaultDisp properties read False.
				Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
			End Get
			Set(ByVal value As Boolean)
				' Assigning False changes nothing. The three IsDefaultDisp properties act like
				' radio buttons: only assigning True to another one moves the choice.
				If value = True Then
					myDefaultDisplay = DefaultDisplay_Fax
				End If
			End Set
		End Property
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsDefaultDispEmail() As Boolean
			Get
				Return myDefaultDisplay.Equals(DefaultDisplay_Email)
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myDefaultDisplay = DefaultDisplay_Email
				End If
			End Set
		End Property
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsDefaultDispIfax() As Boolean
			Get
				Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myDefaultDisplay = DefaultDisplay_Ifax
				End If
			End Set
		End Property

	End Class
End Namespace
