' Converts V345 IP-filtering settings into V50. ConvertItem copies the enable flag of the allow
' and deny sections and appends a converted copy of each address range, using ConvertList for one
' range at a time.
Namespace V345toV50.Admin
	''' <summary>
	''' IP フィルタリングクラス
	''' </summary>
	Public Class CIPFiltering

#Region "ConvertItem"

		''' <summary>
		''' 単品変換を行う
		''' </summary>
		''' <param name="source">対象データ</param>
		''' <param name="dest">変換後のデータ</param>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0
			' A passed-in dest is updated in place; otherwise a new object is created and written
			' back through the ByRef argument.
			If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering

			With dest

				'認証設定
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended to whatever the destination list already holds, so a
					' reused dest keeps its old entries. An empty source list runs the loop zero
					' times, because 0 To -1 is empty.
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next
				End With

				'拒否設定
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next
				End With

			End With
			Return dest

		End Function

#End Region

#Region "ConvertList"

		''' <summary>
		''' リストのデータ変換を行う
		''' </summary>
		''' <param name="sourceList">対象データリスト</param>
		''' <returns>変換後のデータリスト</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Despite its name, ConvertList handles one range entry, and each call returns a new
			' object carrying the index and both end addresses.
			Dim destList As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return destList

		End Function

#End Region

	End Class
End Namespace
