' Describes one slot of an authentication server list for XML exchange: slot index, entry flag,
' server name, server type text, and detail objects for Active Directory, NTLM, NDS and LDAP. A
' separate EditFlag records the slot's editing state. The IsEntry, IsEdited, IsError, IsDeleted
' and IsExist helpers classify that state, and WhatIsMyServerType maps the type text to
' CEnumDefine.AuthServerType. Copy duplicates every field including EditFlag, while Equals
' compares only configuration fields and ignores EditFlag. SetDefault clears the configuration but
' keeps Index and EditFlag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

	<XmlType("AuthenticationServerInfo")> _
	Public Class CAuthenticationServerInfo

#Region "定数"
		''' <summary>サーバータイプ名：ActiveDirectory</summary>
		Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
		''' <summary>サーバータイプ名：Ntlm</summary>
		Public Const ServerType_Ntlm As String = "Ntlm"
		''' <summary>サーバータイプ名：Ntlmv2</summary>
		Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
		''' <summary>サーバータイプ名：Nds</summary>
		Public Const ServerType_Nds As String = "Nds"
		''' <summary>サーバータイプ名：Ldap</summary>
		Public Const ServerType_Ldap As String = "Ldap"
		''' <summary>サーバータイプ名：NdsOverTcpIp</summary>
		Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"
#End Region

#Region "メンバー変数"
		''' <summary>
		''' Slot index held as text and defaulting to "1"; IsDefault compares it numerically against
		''' a given number.
		''' </summary>
		Private myIndex As String = "1"
		''' <summary>
		''' Entry flag held as "True"/"False" text and converted by IsEntryInfo. It is independent
		''' of EditFlag, which is what IsEntry actually reads.
		''' </summary>
		Private myEntry As String = "False"
		Private myServerName As String = ""
		''' <summary>
		''' WhatIsMyServerType recognizes only the exact text of the six ServerType_ constants, and
		''' SetDefault resets the type to ActiveDirectory.
		''' </summary>
		Private myServerType As String = ServerType_ActiveDirectory
		Private myActiveDirectoryInfo As New CActiveDirectoryInfo
		Private myNtlmInfo As New CNtlmInfo
		Private myNdsInfo As New CNdsInfo
		Private myLdapServerInfo As New CLdapServerInfo
		''' <summary>
		''' A new slot starts as NotRegistered, for which IsEntry, IsEdited, IsError and IsDeleted
		''' all return False.
		''' </summary>
		Private myEditFlag As EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
#End Region

#Region "プロパティ"
		''' <summary>Indexプロパティ</summary>
		Public Property Index() As String
			Get
				Return Me.myIndex
			End Get
			Set(ByVal Value As String)
				Me.myIndex = Value
			End Set
		End Property
		''' <summary>Entryプロパティ</summary>
		Public Property Entry() As String
			Get
				Return Me.myEntry
			End Get
			Set(ByVal Value As String)
				Me.myEntry = Value
			End Set
		End Property
		''' <summary>ServerNameプロパティ</summary>
		Public Property ServerName() As String
			Get
				Return Me.myServerName
			End Get
			Set(ByVal Value As String)
				Me.myServerName = Value
			End Set
		End Property
		''' <summary>ServerTypeプロパティ</summary>
		''' <value>ServerType_ActiveDirectory,ServerType_Ntlm,ServerType_Nds,ServerType_Ldap,ServerType_NdsOverTcpIp</value>
		Public Property ServerType() As String
			Get
				Return Me.myServerType
			End Get
			Set(ByVal Value As String)
				Me.myServerType = Value
			End Set
		End Property
		''' <summary>ActiveDirectoryInfoプロパティ</summary>
		Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
			Get
				Return Me.myActiveDirectoryInfo
			End Get
			Set(ByVal Value As CActiveDirectoryInfo)
				Me.myActiveDirectoryInfo = Value
			End Set
		End Property
		''' <summary>NtlmInfoプロパティ</summary>
		Public Property NtlmInfo() As CNtlmInfo
			Get
				Return Me.myNtlmInfo
			End Get
			Set(ByVal Value As CNtlmInfo)
				Me.myNtlmInfo = Value
			End Set
		End Property
		''' <summary>NdsInfoプロパティ</summary>
		Public Property NdsInfo() As CNdsInfo
			Get
				Return Me.myNdsInfo
			End Get
			Set(ByVal Value As CNdsInfo)
				Me.myNdsInfo = Value
			End Set
		End Property
		''' <summary>LdapServerInfoプロパティ</summary>
		Public Property LdapServerInfo() As CLdapServerInfo
			Get
				Return Me.myLdapServerInfo
			End Get
			Set(ByVal Value As CLdapServerInfo)
				Me.myLdapServerInfo = Value
			End Set
		End Property
		''' <summary>
		''' EditFlag has no XmlIgnore, so it is serialized with the configuration fields even though
		''' Equals leaves it out.
		''' </summary>
		Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
			Get
				Return Me.myEditFlag
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
				Me.myEditFlag = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()

		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		Public Function Copy() As CAuthenticationServerInfo
			' EditFlag is copied so a copied slot keeps its edit state; the four detail objects go
			' through their own Copy.
			Dim objInfo As New CAuthenticationServerInfo
			With objInfo
				.Index = Index
				.Entry = Entry
				.ServerName = ServerName
				.ServerType = ServerType
				.ActiveDirectoryInfo = ActiveDirectoryInfo.Copy
				.NtlmInfo = NtlmInfo.Copy
				.NdsInfo = NdsInfo.Copy
				.LdapServerInfo = LdapServerInfo.Copy
				.EditFlag = EditFlag
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo">設定情報</param>
		Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
			' objInfo must not be Nothing. EditFlag is not compared, so two slots with the same
			' configuration but different edit states compare equal. Strings compare
			' case-sensitively.
			With objInfo
				If Not Index.Equals(.Index) Then Return False
				If Not Entry.Equals(.Entry) Then Return False
				If Not ServerName.Equals(.ServerName) Then Return False
				If Not ServerType.Equals(.ServerType) Then Return False
				If Not ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
				If Not NtlmInfo.Equals(.NtlmInfo) Then Return False
				If Not NdsInfo.Equals(.NdsInfo) Then Return False
				If Not LdapServerInfo.Equals(.LdapServerInfo) Then Return False
			End With
			Return True
		End Function

#Region "比較ヘルパー"
		''' <summary>Entry ヘルパー</summary>
		<XmlIgnore()> _
		Public Property IsEntryInfo() As Boolean
			Get
				' CBool needs Boolean or numeric text in Entry; the setter always writes "True" or
				' "False".
				Return CBool(Me.myEntry)
			End Get
			Set(ByVal Value As Boolean)
				Me.myEntry = CStr(Value)
			End Set
		End Property

		''' <summary>在籍フラグのチェック</summary>
		''' <retrun>
		''' True  :在籍中
		''' False :空き
		''' </retrun>
		Public Function IsEntry() As Boolean
			' Modified, Appended and Registered count as occupying the slot. Deleted,
			' NotRegistered and any other flag, including the error flags, do not.
			Select Case Me.myEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified _
				, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended _
				, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
					Return True
				Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted _
				, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return False
				Case Else
					Return False
			End Select
		End Function

		''' <summary>編集フラグのチェック</summary>
		''' <retrun>
		''' True  :編集中
		''' False :未編集
		''' </retrun>
		Public Function IsEdited() As Boolean
			' Deleted counts as edited here but not as an entry, so a slot pending deletion is
			' reported by IsEdited and IsDeleted but not by IsEntry.
			Select Case Me.myEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified _
				, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended _
				, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function


		''' <summary>エラーフラグのチェック</summary>
		''' <retrun>
		''' True  :エラー発生
		''' False :エラーなし
		''' </retrun>
		Public Function IsError() As Boolean
			' OnError and OnErrorDuplicate are the only flags treated as errors; IsExist combines
			' this result with IsEntry.
			Select Case Me.myEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError _
				, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>削除フラグのチェック</summary>
		''' <retrun>
		''' True  :削除中
		''' False :削除されていない
		''' </retrun>
		Public Function IsDeleted() As Boolean
			Select Case Me.myEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Uses Or, so both helpers are always evaluated. A slot exists when it is occupied or in
		''' an error state, so OnErrorDuplicate gives True while Deleted gives False.
		''' </summary>
		Public Function IsExist() As Boolean
			Return Me.IsEntry Or Me.IsError
		End Function

		''' <summary>デフォルトチェック</summary>
		''' <retrun>
		''' True  :デフォルト項目
		''' False :デフォルトでない
		''' </retrun>
		Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
			' Both values must pass IsNumeric and are then compared as integers, so index "01"
			' matches default number "1"; a non-numeric value on either side returns False.
			If Not IsNumeric(myIndex) Then Return False
			If Not IsNumeric(strDefaultNo) Then Return False

			If CInt(myIndex) = CInt(strDefaultNo) Then
				Return True
			End If
			Return False
		End Function

		Public Function WhatIsMyServerType() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType
			' Exact, case-sensitive match on the six constants. Text matching none of them leaves
			' the Select without a Return, so the function returns the enum's default value,
			' ActiveDirectory (0).
			Select Case Me.myServerType
				Case ServerType_ActiveDirectory
					Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
				Case ServerType_Ntlm
					Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ntlm
				Case ServerType_Ntlmv2
					Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
				Case ServerType_Nds
					Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Nds
				Case ServerType_Ldap
					Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ldap
				Case ServerType_NdsOverTcpIp
					Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
			End Select
		End Function
#End Region

		''' <summary>
		''' デフォルト値に設定
		''' </summary>
		Public Sub SetDefault()
			' Index and EditFlag are left as they are. The detail objects are replaced with new
			' instances, so references taken earlier keep their old contents.
			myEntry = "False"
			myServerName = ""
			myServerType = ServerType_ActiveDirectory
			myActiveDirectoryInfo = New CActiveDirectoryInfo
			myNtlmInfo = New CNtlmInfo
			myNdsInfo = New CNdsInfo
			myLdapServerInfo = New CLdapServerInfo
		End Sub
	End Class
End Namespace
