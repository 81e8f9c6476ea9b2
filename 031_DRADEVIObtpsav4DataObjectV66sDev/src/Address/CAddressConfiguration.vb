' Holds three string settings for address entries, Support, MaxValue and UserEdit, each starting
' as an empty string, with field-by-field copy and comparison.
Namespace Address
	<Xml.Serialization.XmlType(Namespace := "DataObjectV66s.Device.Address")> _
	Public Class CAddressConfiguration

#Region "メンバー変数"
		Private mySupport As String
		Private myMaxValue As String
		Private myUserEdit As String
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

		''' <summary>
		''' NCSのユーザー編集設定に依存する項目
		''' </summary>
		Public Property UserEdit() As String
			Get
				Return Me.myUserEdit
			End Get
			Set(ByVal value As String)
				Me.myUserEdit = value
			End Set
		End Property
#End Region

#Region "初期化処理"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Starting every field at "" rather than Nothing lets Equals call .Equals on them
			' without a null check.
			Me.mySupport = ""
			Me.myMaxValue = ""
			Me.myUserEdit = ""
		End Sub
#End Region

#Region "COPY"
		''' <summary>
		''' COPY
		''' </summary>
		''' <returns>コピー結果</returns>
		Public Function Copy() As CAddressConfiguration
			' Strings are immutable, so copying the references gives an independent copy.
			Dim data As New CAddressConfiguration
			With data
				.Support = Me.Support
				.MaxValue = Me.MaxValue
				.UserEdit = Me.UserEdit
			End With

			Return data
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo">比較する設定</param>
		''' <returns>True：同じ、False：異なる</returns>
		Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
			' objInfo must not be Nothing. The fields are compared in order with case-sensitive
			' String.Equals, and the first mismatch returns False.
			With objInfo
				If Not Me.Support.Equals(.Support) Then
					Return False
				End If
				If Not Me.MaxValue.Equals(.MaxValue) Then
					Return False
				End If
				If Not Me.UserEdit.Equals(.UserEdit) Then
					Return False
				End If
			End With

			Return True
		End Function
#End Region

	End Class
End Namespace
