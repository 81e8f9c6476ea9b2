' Holds the Support and MaxValue strings for copy settings, both starting empty, with a
' field-by-field copy and comparison.
Namespace Address
	<Xml.Serialization.XmlType(Namespace := "DataObjectV66s.Device.Address")> _
	Public Class CCopyConfiguration

#Region "メンバー変数"
		Private mySupport As String
		Private myMaxValue As String
#End Region

#Region "プロパティ"
		''' <summary>
		''' supportされているかどうかを示す
		''' </summary>
		Public Property Support() As String
			Get
				Return Me.mySupport
			End Get
			Set(ByVal value As String)
				Me.mySupport = value
			End Set
		End Property

		''' <summary>
		''' MaxValueはサポートしない
		''' 最大登録数(DISPLAY_UI_SETTINGから出力される値)
		''' </summary>
		Public Property MaxValue() As String
			Get
				Return Me.myMaxValue
			End Get
			Set(ByVal value As String)
				Me.myMaxValue = value
			End Set
		End Property
#End Region

#Region "初期化処理"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Empty strings rather than Nothing keep Equals from calling a method on a null field
			' of this object after construction.
			Me.mySupport = ""
			Me.myMaxValue = ""
		End Sub

#End Region

		''' <summary>
		''' COPY
		''' </summary>
		''' <returns>コピー結果</returns>
		Public Function Copy() As CCopyConfiguration
			' Copying the string references is enough because .NET strings cannot be changed in
			' place.
			Dim data As New CCopyConfiguration
			With data
				.Support = Me.Support
				.MaxValue = Me.MaxValue
			End With

			Return data
		End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo">比較する設定</param>
		''' <returns>True：同じ、False：異なる</returns>
		Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
			' objInfo must not be Nothing. Support is compared before MaxValue, both
			' case-sensitively, and any difference returns False.
			With objInfo
				If Not Me.Support.Equals(.Support) Then
					Return False
				End If
				If Not Me.MaxValue.Equals(.MaxValue) Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
