' Converts the IP address filtering settings from the V64 model to the V612 model. ConvertItem
' copies the enable flag of the admission part and of the rejection part. It then builds each
' address range through ConvertList, which creates a new V612 range holding the index, start
' address and end address.
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V64toV612.Admin

	''' <summary>
	''' IPアドレスの制限データ変換処理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering

		''' <summary>
		''' No 32  データ変換処理
		''' </summary>
		''' <param name="source">変換前のIPアドレスの制限設定</param>
		''' <param name="dest">変換後のIPアドレスの制限設定</param>
		''' <returns>変換後のIPアドレスの制限設定</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V64.Device.AdminSetting.Network.CIPFiltering, _
											ByRef dest As V612.Device.AdminSetting.Network.CIPFiltering) As V612.Device.AdminSetting.Network.CIPFiltering

			Dim intCount As Integer = 0


			' A Nothing dest gets a new object. Because dest is ByRef, the caller's variable also
			' ends up referring to it.
			If dest Is Nothing Then
				dest = New V612.Device.AdminSetting.Network.CIPFiltering()
			End If

			With dest
				'承認設定
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended, not replacing what is there. A reused dest that already
					' holds ranges keeps them, and the converted ones follow in source order. An
					' empty source list adds nothing.
					For intCount = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(intCount)))
					Next
				End With

				'拒否設定
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(intCount)))
					Next
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' IPアドレス（開始）と（終了）変換処理
		''' </summary>
		''' <param name="sourceList">変換前のアドレス範囲</param>
		''' <returns>変換後のアドレス範囲</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As V64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Each call returns a new range object, so destination ranges never share an instance
			' with the source.
			Dim dest As New V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange	'変換後のアドレス範囲の生成

			With dest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return dest
		End Function
	End Class

End Namespace
