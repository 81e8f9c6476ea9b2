' Converts V55 IP filtering settings to V521. ConvertItem copies the enable flags of the admission
' and rejection rules and rebuilds each address range through ConvertList.
Imports System

Namespace V55toV521.Admin

	''' <summary>
	''' IPフィルタリング設定
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering

		''' <summary>
		''' IPフィルタリング設定の変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
										   ByRef dest As DataObjectV521.Device.AdminSetting.Network.CIPFiltering) As DataObjectV521.Device.AdminSetting.Network.CIPFiltering

			Dim iCnt As Integer = Nothing

			' A dest supplied by the caller is filled in place and returned.
			If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Network.CIPFiltering
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					'IPアドレスリスト
					For iCnt = 0 To source.Admission.AddressRangeList.Count - 1
						' Ranges are appended rather than replacing the list, so ranges already in
						' dest stay ahead of the converted ones. An empty source list gives 0 To
						' -1, which runs no pass.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCnt)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					'IPアドレスリスト
					For iCnt = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCnt)))
					Next
				End With
			End With
			Return dest

		End Function

		''' <summary>
		''' IPアドレスリストの変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' A new object is created for each range, so dest shares no range objects with the
			' source.
			Dim dest As New DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With dest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return dest
		End Function

	End Class

End Namespace
