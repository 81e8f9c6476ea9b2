' Converts V322 IP filtering settings, an admission part and a rejection part, each with an enable
' switch and address ranges, into the V70 form; ConvertItem uses ConvertList for every range.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V322toV70.Admin
	''' <summary>
	''' IPフィルタリング設定
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0

			' When dest is supplied, ranges are appended after its existing AddressRangeList
			' entries rather than replacing them, so calling twice with one dest duplicates them.
			If dest Is Nothing Then
				dest = New Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				' 許可設定
				With .Admission
					.IsEnable = source.Admission.IsEnable
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next
				End With

				' 拒否設定
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' アドレス範囲変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Each range becomes a new V70 object with Index, StartAddress and EndAddress assigned
			' directly from the source.
			Return New Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {
				.Index = source.Index,
				.StartAddress = source.StartAddress,
				.EndAddress = source.EndAddress
			}

		End Function

	End Class
End Namespace
