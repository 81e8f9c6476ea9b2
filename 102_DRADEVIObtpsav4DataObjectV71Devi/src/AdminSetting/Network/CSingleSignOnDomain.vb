' Holds the single sign-on domain settings (host name, Active Directory domain, admin account and
' password, and a timeout) as strings serialized under the type name SingleSignOnDomain. Enable
' uses the COMMON_ON and COMMON_OFF text, and IsEnable is an XmlIgnore Boolean view over the same
' field. Copy and Equals cover all six string fields.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' <summary>
	''' シングルサインオンドメインのデータオブジェクトを表します
	''' </summary>
	<XmlType(TypeName:="SingleSignOnDomain")> _
	Public Class CSingleSignOnDomain
		''' <summary>
		''' Unlike the other settings in this folder, Enable starts empty here, and IsEnable turns
		''' that empty value into "Off" the first time it is read.
		''' </summary>
		Private myEnable As String
		Private myHostName As String
		Private myActiveDirectoryDomainName As String
		Private myActiveDirectoryAdminAccount As String
		Private myActiveDirectoryAdminPassword As String
		Private myTimeOut As String

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' 有効/無効を取得設定します
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' ホスト名を取得設定します
		''' </summary>
		Public Property HostName() As String
			Get
				Return myHostName
			End Get
			Set(ByVal value As String)
				myHostName = value
			End Set
		End Property

		''' <summary>
		''' Microsoft Active Directory サービスドメインの名称を取得設定します
		''' </summary>
		Public Property ActiveDirectoryDomainName() As String
			Get
				Return myActiveDirectoryDomainName
			End Get
			Set(ByVal value As String)
				myActiveDirectoryDomainName = value
			End Set
		End Property

		''' <summary>
		''' Microsoft Active Directory サービス上のユーザーアカウント (sAMAccountName属性)を取得設定します
		''' </summary>
		Public Property ActiveDirectoryAdminAccount() As String
			Get
				Return myActiveDirectoryAdminAccount
			End Get
			Set(ByVal value As String)
				myActiveDirectoryAdminAccount = value
			End Set
		End Property

		''' <summary>
		''' ユーザーアカウントに対応するパスワードを取得設定します
		''' </summary>
		Public Property ActiveDirectoryAdminPassword() As String
			Get
				Return myActiveDirectoryAdminPassword
			End Get
			Set(ByVal value As String)
				myActiveDirectoryAdminPassword = value
			End Set
		End Property

		''' <summary>
		''' シングルサインオン処理のタイムアウト秒数を取得設定します
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal value As String)
				myTimeOut = value
			End Set
		End Property


		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			myEnable = ""
			myHostName = ""
			myActiveDirectoryDomainName = ""
			myActiveDirectoryAdminAccount = ""
			myActiveDirectoryAdminPassword = ""
			' TimeOut starts as "120"; the property accepts any text without checking it.
			myTimeOut = "120"
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーしたオブジェクトを返却します</returns>
		Public Function Copy() As CSingleSignOnDomain
			Dim objCopy As New CSingleSignOnDomain

			objCopy.Enable = Enable
			objCopy.HostName = HostName
			objCopy.ActiveDirectoryDomainName = ActiveDirectoryDomainName
			objCopy.ActiveDirectoryAdminAccount = ActiveDirectoryAdminAccount
			objCopy.ActiveDirectoryAdminPassword = ActiveDirectoryAdminPassword
			objCopy.TimeOut = TimeOut

			Return objCopy
		End Function

		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean

			' objInfo and every string field must be non-Nothing, and comparisons are ordinal and
			' case-sensitive. An instance whose Enable is still empty does not equal one whose
			' IsEnable has been read, because that read stores "Off".
			With objInfo
				If Enable.Equals(.Enable) = False Then Return False
				If HostName.Equals(.HostName) = False Then Return False
				If ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) = False Then Return False
				If ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) = False Then Return False
				If ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) = False Then Return False
				If TimeOut.Equals(.TimeOut) = False Then Return False
			End With

			Return True
		End Function

		''' <summary>
		''' 将来、廃止予定です。Enableプロパティをご利用ください
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Reading the getter rewrites a Nothing or empty Enable to "Off", so it has a side
				' effect on Enable and on later Equals calls.
				If String.IsNullOrEmpty(myEnable) = True Then
					myEnable = COMMON_OFF
				End If

				' Only an exact "On" is True; other text such as "True" reads False and is left as
				' it is.
				If myEnable.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Both branches store one of the two constants.
				If value = True Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
