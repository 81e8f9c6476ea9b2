' Holds card authentication settings: what happens on card authentication and which IC card type
' is used. The constants "Felica" and "Mifare" are the card-type values named in this class, but
' CardType starts empty and its setter accepts any string. Copy and Equals cover both strings.
Namespace AdminSetting.Permanent.Parameter
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CCardAuthSetting

#Region "Const"


		''' <summary> ＩＣカード Felica </summary>
		Public Const CardTypeFelica As String = "Felica"
		''' <summary> ＩＣカード Mifare </summary>
		Public Const CardTypeMifare As String = "Mifare"


#End Region

#Region "Member"

		''' <summary>カード認証時の設定</summary>
		Private myCardActionSetting As String = ""
		''' <summary>ＩＣカード</summary>
		Private myCardType As String = ""

#End Region

#Region "プロパティ"

		''' <summary>カード認証時の設定</summary>
		Public Property CardActionSetting() As String
			Get
				Return myCardActionSetting
			End Get
			Set(ByVal Value As String)
				myCardActionSetting = Value
			End Set
		End Property


		''' <summary>ＩＣカード</summary>
		Public Property CardType() As String
			Get
				Return myCardType
			End Get
			Set(ByVal Value As String)
				myCardType = Value
			End Set
		End Property


#End Region

#Region "Method"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCardAuthSetting
			' The new instance starts with both strings empty before this instance's values are
			' assigned.
			Dim Info As New CCardAuthSetting
			With Info
				.CardActionSetting = Me.CardActionSetting
				.CardType = Me.CardType

			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean

			' Compares the action setting before the card type using ordinal String.Equals, so
			' "felica" differs from CardTypeFelica; objInfo must not be Nothing.
			With objInfo
				If CardActionSetting.Equals(.CardActionSetting) = False Then Return False
				If CardType.Equals(.CardType) = False Then Return False
			End With
			Return True

		End Function

#End Region

	End Class

End Namespace
