' Copies IP filtering settings from the v34 object to the v53 one. ConvertItem sets the admission
' and rejection enable flags, and for each source address range it appends a new range made by
' ConvertList, in source order.
Imports v34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports v53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Admin
	Public Class CIPFiltering

		''' <summary>
		''' IPフィルタリングコンバータ
		''' </summary>
		''' <param name="dest">コピー先CIPFiltering</param>
		''' <param name="source">コピー元CIPFiltering</param>
		''' <returns>コピー先CIPFiltering</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v34.Device.AdminSetting.Network.CIPFiltering _
		 , ByRef dest As v53.Device.AdminSetting.Network.CIPFiltering) As v53.Device.AdminSetting.Network.CIPFiltering
			Dim no As Integer = 0
			' When dest is Nothing a new object is created, and because dest is ByRef the caller
			' sees it as well.
			If dest Is Nothing Then
				dest = New v53.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				'許可設定
				With .Admission
					.IsEnable = source.Admission.IsEnable
					For no = 0 To source.Admission.AddressRangeList.Count - 1
						' Converted ranges are added after whatever the destination list already
						' contains, since it is not cleared. Calling twice therefore duplicates
						' them, and an empty source list adds nothing.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(no)))
					Next
				End With

				'拒否設定
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For no = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(no)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' IPフィルタリング　アドレス範囲変換
		''' </summary>
		''' <param name="source">コピー元CFilteringAddressRange</param>
		''' <returns>コピー先CFilteringAddressRange</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As v34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' A fresh range is made per call, carrying over the source index and its start and end
			' addresses.
			Dim addressRange As New v53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With addressRange
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With

			Return addressRange
		End Function
	End Class
End Namespace
