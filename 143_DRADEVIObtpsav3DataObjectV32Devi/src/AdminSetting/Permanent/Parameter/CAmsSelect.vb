' Stores two string settings, one for the platen and one for the ADF, as a serializable value
' object. Copy puts both strings into a new instance, and Equals returns True only when both
' strings match.
Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' 自動濃度
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CAmsSelect

#Region "Member"
		''' <summary>原稿台</summary>
		Private myPlaten As String = ""
		''' <summary>ADF</summary>
		Private myAdf As String = ""

#End Region

#Region "Property"
		''' <summary>原稿台</summary>
		Public Property Platen() As String
			Get
				Return Me.myPlaten
			End Get
			Set(ByVal Value As String)
				Me.myPlaten = Value
			End Set
		End Property

		''' <summary>ADF</summary>
		Public Property Adf() As String
			Get
				Return Me.myAdf
			End Get
			Set(ByVal Value As String)
				Me.myAdf = Value
			End Set
		End Property

#End Region

#Region "Method"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAmsSelect
			Dim Info As New CAmsSelect
			With Info
				.Platen = Me.Platen
				.Adf = Me.Adf
			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean

			' Platen is compared before Adf, and the first mismatch returns False; objInfo and
			' this instance's two strings must be non-Nothing, since Equals is called on them.
			With objInfo
				If Platen.Equals(.Platen) = False Then Return False
				If Adf.Equals(.Adf) = False Then Return False
			End With
			Return True

		End Function

#End Region


	End Class

End Namespace
