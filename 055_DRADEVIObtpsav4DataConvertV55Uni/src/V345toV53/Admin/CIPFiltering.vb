' Copies IP filtering settings from the V345 network model into the V53 one. ConvertItem sets the
' admission and rejection enable flags and appends a converted copy of each address range.
' ConvertList builds each copy from the range's index, start address and end address.
Imports SourceNetwork = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports DestNetwork = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace V345toV53.Admin
	''' <summary>
	''' IPFilter
	''' </summary>
	Public Class CIPFiltering
		''' <summary>
		''' ConverInstance
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As SourceNetwork.CIPFiltering, ByRef dest As DestNetwork.CIPFiltering) As DestNetwork.CIPFiltering

			Dim intIndex As Integer = 0

			If dest Is Nothing Then
				dest = New DestNetwork.CIPFiltering
			End If

			With dest
				'Admission
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended without clearing the destination list, so a dest passed
					' in with ranges keeps them ahead of the copied ones, and an empty source list
					' adds nothing.
					For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
					Next
				End With
				'Rejection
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
		''' 変換用メソッド（Listのコピー）
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As SourceNetwork.Parameter.CFilteringAddressRange) As DestNetwork.Parameter.CFilteringAddressRange
			Dim dest As New DestNetwork.Parameter.CFilteringAddressRange
			With dest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return dest
		End Function
	End Class
End Namespace
