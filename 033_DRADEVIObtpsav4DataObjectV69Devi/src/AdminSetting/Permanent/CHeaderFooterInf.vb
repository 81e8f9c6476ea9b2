' Wraps the permanent header and footer stamp list in one property. Copy and Equals pass straight
' to the list's own Copy and Equals, so CHeaderFooterStampList decides how deep the copy goes and
' what counts as equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CHeaderFooterInf
		''' <summary>ヘッダー・フッダー 登録リスト</summary>		
		Private myHeaderFooterStampList As New CHeaderFooterStampList

		''' <summary>ヘッダー・フッダー 登録リスト</summary>
		Public Property HeaderFooterStampList() As CHeaderFooterStampList
			Get
				Return myHeaderFooterStampList
			End Get
			Set(ByVal value As CHeaderFooterStampList)
				myHeaderFooterStampList = value
			End Set
		End Property
		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CHeaderFooterInf
			Dim wCP As New CHeaderFooterInf
			With wCP
				.HeaderFooterStampList = Me.HeaderFooterStampList.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
			With objInfo
				' objInfo and both lists must be non-Nothing, because the call is made without a
				' check.
				If Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = True Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
