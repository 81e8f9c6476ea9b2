' Converts V421 IP filtering settings to V612. ConvertItem copies the IsEnable flag of both the
' Admission and Rejection sides and passes every address range through ConvertList, which builds a
' new range object from Index, StartAddress and EndAddress.
Namespace V421toV612.Admin
	Public Class CIPFiltering

		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns>dest</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering

			Dim Count As Integer = 0

			'格納クラスインスタンス作成
			If dest Is Nothing Then
				' A supplied dest is reused, so converted ranges are appended after any already in
				' its lists rather than replacing them. Because dest is ByRef, a newly created
				' instance also reaches the caller.
				dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest

				'Admission
				With .Admission
					.IsEnable = source.Admission.IsEnable

					'addressRange list
					For Count = 0 To source.Admission.AddressRangeList.Count - 1

						' Ranges keep their source order, and an empty source list leaves the list
						' untouched because the loop body never runs.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(Count)))

					Next
				End With

				'Rejection
				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					'addressRange list
					For Count = 0 To source.Rejection.AddressRangeList.Count - 1

						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(Count)))

					Next
				End With

			End With

			'返り値
			Return dest

		End Function

		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			'返り値インスタンス作成
			Dim DestItem As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Each call returns a new object, so the ranges in dest share no instance with those
			' in source.
			With DestItem
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			'返り値
			Return DestItem

		End Function

	End Class
End Namespace
