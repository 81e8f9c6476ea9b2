' Copies V345 IP filtering settings into a V55 object. The admission and rejection rules each
' carry an enable flag and a list of address ranges. ConvertItem handles both rule sets and calls
' ConvertList once per range to build each V55 range.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V345toV55.Common

Namespace V345toV55.Admin
	''' <summary>
	''' IPフィルタリング情報DataConverterクラス 
	''' </summary>
	''' <remarks>IPフィルタリング情報のDataConverterクラス</remarks>
	Public Class CIPFiltering

		''' <summary>
		''' 変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
			Dim intIndex As Integer = 0

			' Passing Nothing yields a new object; a given dest is filled in place and returned.
			If dest Is Nothing Then
				dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended to the existing list rather than replacing it, so ranges
					' already on dest stay in front of the new ones. An empty source list adds
					' nothing, because the loop then runs from 0 to -1.
					For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
					Next
				End With
			End With
			Return dest

		End Function


		''' <summary>
		''' CFilteringAddressRangeCollectionの変換部分を処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Each call builds a new range object holding the source's index and its start and end
			' addresses; despite the parameter name, it takes one range, not a list.
			Dim objDest As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With objDest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return objDest
		End Function

	End Class
End Namespace
