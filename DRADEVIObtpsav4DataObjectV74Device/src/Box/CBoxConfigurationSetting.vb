Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' ボックス設定内容
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV74.Device.Box")> _
	Public Class CBoxConfigurationSetting

		''' <summary>登録数</summary>
		Private myNumberOfBox As String = ""

		''' <summary>
		''' 登録数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property NumberOfBox() As String
			Get
				' Counts are kept as strings with an empty default. Nothing here checks that they
				' are numeric or that NumberOfBox stays within MaxNumberOfBox.
				Return myNumberOfBox
			End Get
			Set(ByVal Value As String)
				myNumberOfBox = Value
			End Set
		End Property

		''' <summary>登録可能数</summary>
		Private myMaxNumberOfBox As String = ""

		''' <summary>
		''' 登録可能数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MaxNumberOfBox() As String
			Get
				Return myMaxNumberOfBox
			End Get
			Set(ByVal Value As String)
				myMaxNumberOfBox = Value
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
		''' ボックス設定オブジェクトコピー
		''' </summary>
		''' <returns>ボックス設定オブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CBoxConfigurationSetting
			Dim objTmp As CBoxConfigurationSetting = Nothing

			objTmp = New CBoxConfigurationSetting()

			objTmp.NumberOfBox = NumberOfBox
			objTmp.MaxNumberOfBox = MaxNumberOfBox

			Return objTmp
		End Function


		''' <summary>
		''' 等値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>等しければtrue</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean

			' Ordinal string comparison, so "05" and "5" differ. objInfo and all four values must
			' not be Nothing.
			With objInfo
				If Me.NumberOfBox.Equals(.NumberOfBox) = False Then
					Return False
				End If
				If Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) = False Then
					Return False
				End If
			End With

			Return True
		End Function

	End Class
End Namespace
