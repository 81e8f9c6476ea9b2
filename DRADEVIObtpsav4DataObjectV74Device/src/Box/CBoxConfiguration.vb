' Groups three count settings (relay, user and bulletin board), each a CBoxConfigurationSetting
' that holds a registered count and a maximum count as strings. Each field starts as a new
' setting, so a fresh object, or one deserialized from XML missing some of these elements, still
' has all three children. Copy and Equals visit the children in the same order and call each
' child's own Copy and Equals.
Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' ボックス設定
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV74.Device.Box")> _
	Public Class CBoxConfiguration

		''' <summary>中継登録数</summary>
		Private myRelay As New CBoxConfigurationSetting

		''' <summary>
		''' 中継登録数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Relay() As CBoxConfigurationSetting
			Get
				' The getter hands out the live child, not a copy, so changes made through it
				' change this configuration.
				Return myRelay
			End Get
			Set(ByVal Value As CBoxConfigurationSetting)
				myRelay = Value
			End Set
		End Property

		''' <summary>個人登録数</summary>
		Private myUser As New CBoxConfigurationSetting

		''' <summary>
		''' 個人登録数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property User() As CBoxConfigurationSetting
			Get
				Return myUser
			End Get
			Set(ByVal Value As CBoxConfigurationSetting)
				myUser = Value
			End Set
		End Property

		''' <summary>共用ボックス設定</summary>
        Private myBulletinBoard As New CBoxConfigurationSetting

		''' <summary>
		''' 共用ボックス設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BulletinBoard() As CBoxConfigurationSetting
			Get
				Return myBulletinBoard
			End Get
			Set(ByVal Value As CBoxConfigurationSetting)
                myBulletinBoard = Value
			End Set
		End Property


		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' 規定値
		End Sub

		''' <summary>
		''' ボックス設定コピー
		''' </summary>
		''' <returns>ボックス設定オブジェクト</returns>
		Public Function Copy() As CBoxConfiguration
			Dim objTmp As CBoxConfiguration = Nothing
			objTmp = New CBoxConfiguration()
			' Each child's Copy makes a new setting with the same NumberOfBox and MaxNumberOfBox
			' strings. For example, editing objTmp.Relay.NumberOfBox afterwards leaves this
			' instance untouched. All three children must be non-Nothing, because Copy is called
			' on each one.
			objTmp.Relay = Relay.Copy
			objTmp.User = User.Copy
            objTmp.BulletinBoard = BulletinBoard.Copy
			Return objTmp
		End Function

		''' <summary>
		''' ボックス設定等値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>等しければtrue</returns>
		Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean

			' The order Relay, User, BulletinBoard only decides which mismatch returns first. The
			' result is True only when all six count strings match exactly.
			With objInfo
				If Me.Relay.Equals(.Relay) = False Then
					Return False
				End If
				If Me.User.Equals(.User) = False Then
					Return False
				End If
                If Me.BulletinBoard.Equals(.BulletinBoard) = False Then
                    Return False
                End If
			End With

			Return True
		End Function

	End Class
End Namespace
