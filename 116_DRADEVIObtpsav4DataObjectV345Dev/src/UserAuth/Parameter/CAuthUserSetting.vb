' Holds one authenticated user's registration for XML exchange. It covers identity and password
' fields, how usage is tracked (by track name or track ID), card and biometric markers, a server
' name, an icon ID, and nested objects for function limits, print limits, colour send, box limits
' and licence reference. Copy builds a new object, assigning strings and passing each nested
' object through its own Copy. Equals checks all twenty properties in order and stops at the first
' difference. DispAuthNo derives a zero-padded display number, and SetDefault restores the same
' string values the field initializers give.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UIUpdate.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Printer.Parameter


Namespace UserAuth.Parameter
	''' <summary>
	''' 認証ユーザー設定
	''' </summary>
	<XmlType("AuthUserSetting")> _
	Public Class CAuthUserSetting
		''' <summary>
		''' カードID長
		''' </summary>
		Public Const LENGTH_NUMBER As Integer = 4

		''' <summary>
		''' 認証番号
		''' </summary>
		Private myAuthNo As String = ""
		''' <summary>
		''' ユーザー属性
		''' </summary>
		Private myUserType As String = "User"
		''' <summary>
		''' Address is an optional string, empty by default, and takes part in Copy, Equals and
		''' SetDefault like the other text fields.
		''' </summary>
		Private myAddress As String = ""
		''' <summary>
		''' ユーザー名
		''' </summary>
		Private myUserName As String = ""
		''' <summary>
		''' Kept as "True"/"False" text. Nothing in this class converts it, so Equals compares it as
		''' case-sensitive text and "true" differs from "True".
		''' </summary>
		Private myOverWritePassword As String = "True"
		''' <summary>
		''' パスワード
		''' </summary>
		Private myPassword As String = ""
		''' <summary>
		''' The default "TrackName" matches the name of CEnumDefine.TrackType.TrackName, whose other
		''' member is TrackID. This class stores only the text and never converts it to or from that
		''' enum.
		''' </summary>
		Private myTargetTrackType As String = "TrackName"
		''' <summary>
		''' トラックID
		''' </summary>
		Private myTrackID As String = ""
		''' <summary>
		''' トラック名
		''' </summary>
		Private myTrackName As String = ""
		''' <summary>
		''' 機能制限
		''' </summary>
		Private myFunctionLimit As New CFunctionLimit
		''' <summary>
		''' トータルプリント
		''' </summary>
		Private myTotalPrint As New CTotalPrint
		''' <summary>
		''' Ｂ＆Ｗプリント
		''' </summary>
		Private myBwPrint As New CBwPrint
		''' <summary>
		''' カラープリント
		''' </summary>
		Private myColorPrint As New CColorPrint
		''' <summary>
		''' カラー送信
		''' </summary>
		Private myColorSend As New CUserColorSend
		''' <summary>
		''' Card and biometric data both start as the text "NoExist" rather than an empty string,
		''' and SetDefault restores that same text.
		''' </summary>
		Private myCardAuthData As String = "NoExist"
		Private myBiometricAuthData As String = "NoExist"
		''' <summary>
		''' ボックス番号制限
		''' </summary>
		Private myBoxNumberLimit As New CUserBoxLimit

		''' <summary>
		''' The licence reference is serialized under the element name ReferLicence, fixed by the
		''' XmlElement attribute on its property.
		''' </summary>
		Private myReferLicence As New CUserReferLicence

		Private myServerName As String = ""

		''' <summary>
		''' The icon ID is text that starts as "1", and SetDefault restores "1" rather than an empty
		''' string.
		''' </summary>
		Private myIconID As String = "1"
		''' <summary>
		''' 認証番号を取得または設定
		''' </summary>
		''' <value>認証番号</value>
		Public Property AuthNo() As String
			Get
				Return Me.myAuthNo
			End Get
			Set(ByVal Value As String)
				Me.myAuthNo = Value
			End Set
		End Property
		''' <summary>
		''' ユーザー属性を取得または設定
		''' </summary>
		''' <value>ユーザー属性</value>
		Public Property UserType() As String
			Get
				Return Me.myUserType
			End Get
			Set(ByVal Value As String)
				Me.myUserType = Value
			End Set
		End Property
		Public Property Address() As String
			Get
				Return Me.myAddress
			End Get
			Set(ByVal Value As String)
				Me.myAddress = Value
			End Set
		End Property
		''' <summary>
		''' ユーザー名を取得または設定
		''' </summary>
		''' <value>ユーザー名</value>
		Public Property UserName() As String
			Get
				Return Me.myUserName
			End Get
			Set(ByVal Value As String)
				Me.myUserName = Value
			End Set
		End Property
		Public Property OverWritePassword() As String
			Get
				Return Me.myOverWritePassword
			End Get
			Set(ByVal Value As String)
				Me.myOverWritePassword = Value
			End Set
		End Property
		''' <summary>
		''' パスワードを取得または設定
		''' </summary>
		''' <value>パスワード</value>
		Public Property Password() As String
			Get
				Return Me.myPassword
			End Get
			Set(ByVal Value As String)
				Me.myPassword = Value
			End Set
		End Property

		Public Property TargetTrackType() As String
			Get
				Return Me.myTargetTrackType
			End Get
			Set(ByVal Value As String)
				Me.myTargetTrackType = Value
			End Set
		End Property
		''' <summary>
		''' トラックIDを取得または設定
		''' </summary>
		''' <value>トラックID</value>
		Public Property TrackID() As String
			Get
				Return Me.myTrackID
			End Get
			Set(ByVal Value As String)
				Me.myTrackID = Value
			End Set
		End Property
		''' <summary>
		''' トラック名を取得または設定
		''' </summary>
		''' <value>トラック名</value>
		Public Property TrackName() As String
			Get
				Return Me.myTrackName
			End Get
			Set(ByVal Value As String)
				Me.myTrackName = Value
			End Set
		End Property
		''' <summary>
		''' 機能制限を取得または設定
		''' </summary>
		''' <value>機能制限</value>
		Public Property FunctionLimit() As CFunctionLimit
			Get
				Return Me.myFunctionLimit
			End Get
			Set(ByVal Value As CFunctionLimit)
				Me.myFunctionLimit = Value
			End Set
		End Property
		''' <summary>
		''' トータルプリントを取得または設定
		''' </summary>
		''' <value>トータルプリント</value>
		Public Property TotalPrint() As CTotalPrint
			Get
				Return Me.myTotalPrint
			End Get
			Set(ByVal Value As CTotalPrint)
				Me.myTotalPrint = Value
			End Set
		End Property
		''' <summary>
		''' Ｂ＆Ｗプリントを取得または設定
		''' </summary>
		''' <value>Ｂ＆Ｗプリント</value>
		Public Property BwPrint() As CBwPrint
			Get
				Return Me.myBwPrint
			End Get
			Set(ByVal Value As CBwPrint)
				Me.myBwPrint = Value
			End Set
		End Property
		''' <summary>
		''' カラープリントを取得または設定
		''' </summary>
		''' <value>カラープリント</value>
		Public Property ColorPrint() As CColorPrint
			Get
				Return Me.myColorPrint
			End Get
			Set(ByVal Value As CColorPrint)
				Me.myColorPrint = Value
			End Set
		End Property
		''' <summary>
		''' カラー送信
		''' </summary>
		Public Property ColorSend() As CUserColorSend
			Get
				Return Me.myColorSend
			End Get
			Set(ByVal Value As CUserColorSend)
				Me.myColorSend = Value
			End Set
		End Property
		''' <summary>
		''' カードIDを取得または設定
		''' </summary>
		''' <value>カードID</value>
		Public Property CardAuthData() As String
			Get
				Return Me.myCardAuthData
			End Get
			Set(ByVal Value As String)
				Me.myCardAuthData = Value
			End Set
		End Property
		''' <summary>
		''' 生体認証データを取得または設定
		''' </summary>
		''' <value>生体認証データ</value>
		Public Property BiometricAuthData() As String
			Get
				Return Me.myBiometricAuthData
			End Get
			Set(ByVal Value As String)
				Me.myBiometricAuthData = Value
			End Set
		End Property
		''' <summary>
		''' ボックス番号制限を取得または設定
		''' </summary>
		''' <value>ボックス番号制限</value>
		Public Property BoxNumberLimit() As CUserBoxLimit
			Get
				Return Me.myBoxNumberLimit
			End Get
			Set(ByVal Value As CUserBoxLimit)
				Me.myBoxNumberLimit = Value
			End Set
		End Property
		''' <summary>
		''' XmlElement pins the element name, so renaming the property would not change the XML the
		''' serializer reads or writes.
		''' </summary>
		<XmlElement(ElementName:="ReferLicence")> _
		Public Property ReferLicence() As CUserReferLicence
			Get
				Return Me.myReferLicence
			End Get
			Set(ByVal Value As CUserReferLicence)
				Me.myReferLicence = Value
			End Set
		End Property

		Public Property ServerName() As String
			Get
				Return Me.myServerName
			End Get
			Set(ByVal Value As String)
				Me.myServerName = Value
			End Set
		End Property
		Public Property IconID() As String
			Get
				Return Me.myIconID
			End Get
			Set(ByVal value As String)
				Me.myIconID = value
			End Set
		End Property

		''' <summary>
		''' コピー
		''' </summary>
		Public Function Copy() As CAuthUserSetting
			' Strings are assigned directly, including Password. Each nested setting goes through
			' its own Copy, so the result does not hold this object's nested references and later
			' edits to one side's nested objects do not reach the other.
			Dim objInfo As New CAuthUserSetting
			With objInfo
				.AuthNo = Me.AuthNo
				.UserType = Me.UserType
				.Address = Me.Address
				.UserName = Me.UserName
				.OverWritePassword = Me.OverWritePassword
				.Password = Me.Password
				.TargetTrackType = Me.TargetTrackType
				.TrackID = Me.TrackID
				.TrackName = Me.TrackName
				.FunctionLimit = Me.FunctionLimit.Copy
				.TotalPrint = Me.TotalPrint.Copy
				.BwPrint = Me.BwPrint.Copy
				.ColorPrint = Me.ColorPrint.Copy
				.ColorSend = Me.ColorSend.Copy
				.CardAuthData = Me.CardAuthData
				.BiometricAuthData = Me.BiometricAuthData
				.BoxNumberLimit = Me.BoxNumberLimit.Copy
				.ReferLicence = Me.ReferLicence.Copy()
				.ServerName = Me.ServerName
				.IconID = Me.IconID
			End With
			Return objInfo
		End Function
		''' <summary>
		'''  Equalsメソッド
		''' </summary>
		''' <param name="objInfo">
		'''  比較対象オブジェクト
		''' </param>
		''' <returns>
		'''  True  : 一致
		'''  False : 不一致
		''' </returns>
		Public Overloads Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean
			' objInfo must not be Nothing. All string fields, Password included, compare with
			' case-sensitive String.Equals, so "abc" and "ABC" differ. Nested settings compare
			' through their own Equals.
			With objInfo
				If Not Me.AuthNo.Equals(.AuthNo) Then Return False
				If Not Me.UserType.Equals(.UserType) Then Return False
				If Not Me.Address.Equals(.Address) Then Return False
				If Not Me.UserName.Equals(.UserName) Then Return False
				If Not Me.OverWritePassword.Equals(.OverWritePassword) Then Return False
				If Not Me.Password.Equals(.Password) Then Return False
				If Not Me.TargetTrackType.Equals(.TargetTrackType) Then Return False
				If Not Me.TrackID.Equals(.TrackID) Then Return False
				If Not Me.TrackName.Equals(.TrackName) Then Return False
				If Not Me.FunctionLimit.Equals(.FunctionLimit) Then Return False
				If Not Me.TotalPrint.Equals(.TotalPrint) Then Return False
				If Not Me.BwPrint.Equals(.BwPrint) Then Return False
				If Not Me.ColorPrint.Equals(.ColorPrint) Then Return False
				If Not Me.ColorSend.Equals(.ColorSend) Then Return False
				If Not Me.CardAuthData.Equals(.CardAuthData) Then Return False
				If Not Me.BiometricAuthData.Equals(.BiometricAuthData) Then Return False
				If Not Me.BoxNumberLimit.Equals(.BoxNumberLimit) Then Return False
				If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
				If Not Me.ServerName.Equals(.ServerName) Then Return False
				If Not Me.IconID.Equals(.IconID) Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' DispAuthNoプロパティ
		''' </summary>
		''' <remarks>4桁の0埋め(数値)、数値でないときは""</remarks>
		<XmlIgnore()> _
		Public ReadOnly Property DispAuthNo() As String
			Get
				' IsNumeric gates the padding. For example, "7" gives "0007" and "123" gives
				' "0123". A value already four or more characters long comes back unchanged
				' because PadLeft never truncates. An empty or non-numeric value such as "A1"
				' gives "".
				If IsNumeric(Me.myAuthNo) Then
					Return Me.myAuthNo.PadLeft(LENGTH_NUMBER, "0"c)
				Else
					Return ""
				End If
			End Get
		End Property

		''' <summary>
		''' デフォルト値に設定
		''' </summary>
		Public Sub SetDefault()
			' Nested settings are reset in place through their own SetDefault, so references obtained
			' earlier see the reset.
			myAuthNo = ""
			myUserType = "User"
			myAddress = ""
			myUserName = ""
			myOverWritePassword = "True"
			myPassword = ""
			myTargetTrackType = "TrackName"
			myTrackID = ""
			myTrackName = ""
			myFunctionLimit.SetDefault()
			myTotalPrint.SetDefault()
			myBwPrint.SetDefault()
			myColorPrint.SetDefault()
			myColorSend.SetDefault()
			' Card and biometric markers go back to "NoExist", the same text the field
			' initializers set.
			myCardAuthData = "NoExist"
			myBiometricAuthData = "NoExist"
			myBoxNumberLimit.SetDefault()
			myReferLicence.SetDefault()
			myServerName = ""
			myIconID = "1"
		End Sub
	End Class
End Namespace
