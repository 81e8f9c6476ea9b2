' Wraps the permanent list of registered file image stamps in one property. Copy and Equals pass
' straight to the list's own Copy and Equals, so CRegistFileStampList decides how deep the copy
' goes and what counts as equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CFileListStamp
		''' <summary>ファイルイメージスタンプの登録</summary>		
		Private myRegistFileStampList As New CRegistFileStampList

		''' <summary>ファイルイメージスタンプの登録</summary>
		Public Property RegistFileStampList() As CRegistFileStampList
			Get
				Return myRegistFileStampList
			End Get
			Set(ByVal value As CRegistFileStampList)
				myRegistFileStampList = value
			End Set
		End Property
		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CFileListStamp
			Dim wCP As New CFileListStamp
			With wCP
				.RegistFileStampList = Me.RegistFileStampList.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
			With objInfo
				' objInfo and both lists must be non-Nothing, because the call is made without a
				' check.
				If Not Me.RegistFileStampList.Equals(.RegistFileStampList) = True Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
