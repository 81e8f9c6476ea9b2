' Holds SMTP authentication settings: four strings, an On/Off user-authentication switch and a
' nested CAuthSystemSetting object, with Boolean views marked XmlIgnore. Copy and Equals reach
' into the nested object through its own Copy and Equals, so the nested object must be present on
' both sides. PasswordEnable uses True/False text while UseUserAuthentication uses On/Off text.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

	''' <summary>
	''' Carries no XmlType attribute, so XmlSerializer uses the class name as the type name.
	''' </summary>
	Public Class CSmtpAuthSetting

		Private myUser As String
		Private myPassword As String
		Private myRealm As String
		Private myPasswordEnable As String
		Private myUseUserAuthentication As String
		''' <summary>
		''' The only reference-type field that is not a string; the constructor creates it, and the
		''' property setter can replace it with any instance, including Nothing.
		''' </summary>
		Private myAuthSystemSetting As CAuthSystemSetting

		Public Const UseUserAuthentication_Off As String = "Off"
		Public Const UseUserAuthentication_On As String = "On"

		''' <summary>
		''' ユーザー名
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal Value As String)
				myUser = Value
			End Set
		End Property

		''' <summary>
		''' パスワード
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property

		''' <summary>
		''' Realm
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property Realm() As String
			Get
				Return myRealm
			End Get
			Set(ByVal Value As String)
				myRealm = Value
			End Set
		End Property

		''' <summary>
		''' パスワード変更
		''' 可否
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property PasswordEnable() As String
			Get
				Return myPasswordEnable
			End Get
			Set(ByVal Value As String)
				myPasswordEnable = Value
			End Set
		End Property

		''' <summary>
        ''' ユーザー認証設定
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property UseUserAuthentication() As String
			Get
				Return myUseUserAuthentication
			End Get
			Set(ByVal Value As String)
				myUseUserAuthentication = Value
			End Set
		End Property

        ''' <summary>
        ''' 認証システム設定
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property AuthSystemSetting() As CAuthSystemSetting
            Get
                Return myAuthSystemSetting
            End Get
            Set(ByVal Value As CAuthSystemSetting)
                myAuthSystemSetting = Value
            End Set
        End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			myUser = ""
			myPassword = ""
			myRealm = ""
			' Stored as Boolean.ToString text, which IsPasswordEnable parses back with CBool.
			myPasswordEnable = False.ToString
			myUseUserAuthentication = UseUserAuthentication_Off
			' Created here so Copy and Equals, which call into this object, find an instance on a
			' freshly constructed setting.
			myAuthSystemSetting = New CAuthSystemSetting()
        End Sub

		''' <summary>
		''' オブジェクトをコピーする
		''' </summary>
		''' <returns>コピーされたオブジェクト</returns>
		''' <remarks></remarks>
        Public Function Copy() As CSmtpAuthSetting
			'---コピー先の生成
			Dim retInfo As New CSmtpAuthSetting
			'---プロパティのコピー
			With retInfo
				.User = Me.User
				.Password = Me.Password
				.Realm = Me.Realm
				.PasswordEnable = Me.PasswordEnable
				.UseUserAuthentication = Me.UseUserAuthentication
                ' Delegates to the nested object's Copy instead of assigning the reference;
                ' AuthSystemSetting must not be Nothing here.
                .AuthSystemSetting = Me.AuthSystemSetting.Copy
			End With
			Return retInfo
		End Function

		''' <summary>
		''' メンバを比較する
		''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>true:等しい false:異なる</returns>
		''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmtpAuthSetting) As Boolean
			'---すべてのプロパティの比較
			With objInfo
				' Checks the five strings with ordinal, case-sensitive matching before the nested
				' object, returning False at the first mismatch; objInfo and this object's fields
				' must be non-Nothing.
				If Me.User.Equals(.User) = False Then
					Return False
				End If
				If Me.Password.Equals(.Password) = False Then
					Return False
				End If
				If Me.Realm.Equals(.Realm) = False Then
					Return False
				End If
				If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
					Return False
				End If
				If Me.UseUserAuthentication.Equals(.UseUserAuthentication) = False Then
					Return False
				End If
                ' The nested comparison is left to CAuthSystemSetting's Equals, given objInfo's
                ' nested object.
                If Me.AuthSystemSetting.Equals(.AuthSystemSetting) = False Then
                    Return False
                End If
			End With
			Return True
		End Function

		''' <summary>
		''' パスワード変更
		''' 可否
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPasswordEnable() As Boolean
			Get
				' CBool accepts "True" or "False" in any case; empty or On/Off text raises
				' InvalidCastException.
				Return CBool(myPasswordEnable)
			End Get
			Set(ByVal value As Boolean)
				myPasswordEnable = value.ToString
			End Set
		End Property

		''' <summary>
        ''' ユーザー認証設定
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsUseUserAuthentication() As Boolean
			Get
				' Only exact Off reads as False; an empty string, Nothing or any other text reads
				' as True. The setter writes On or Off.
				If myUseUserAuthentication = UseUserAuthentication_Off Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myUseUserAuthentication = UseUserAuthentication_On
				Else
					myUseUserAuthentication = UseUserAuthentication_Off
				End If
			End Set
		End Property

	End Class

End Namespace
