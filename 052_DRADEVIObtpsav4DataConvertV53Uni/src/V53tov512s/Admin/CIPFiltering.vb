' Converts IP filtering settings from V53 to V512s. ConvertItem copies the enable flag of the
' admission zone and the rejection zone. For each zone it appends one range, built by ConvertList,
' for every source range, keeping source order.
Imports SrcNetwork = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DestNetwork = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network

Namespace V53tov512s.Admin
	''' <summary>
	''' 	IP Filteringをコンバートします。
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Class CIPFiltering
		''' <summary>
		''' 	IP Filteringをコンバートします。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換結果</returns>
		Public Shared Function ConvertItem(ByVal source As SrcNetwork.CIPFiltering, ByRef dest As DestNetwork.CIPFiltering) As DestNetwork.CIPFiltering
			Dim intCount As Integer = 0

			' An existing dest is reused and not cleared; ranges it already holds stay, and the
			' converted ones are appended after them.
			If dest Is Nothing Then dest = New DestNetwork.CIPFiltering()
			With dest
				'接続を許可するゾーン
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' An empty source list makes this loop run from 0 to -1, which adds nothing.
					For intCount = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
					Next
				End With

				'接続を拒否するゾーン
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
					Next
				End With

			End With

			Return (dest)
		End Function
		''' <summary>
		''' 	IP Filteringをコンバートします。
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function ConvertList(ByVal sourceList As SrcNetwork.Parameter.CFilteringAddressRange) As DestNetwork.Parameter.CFilteringAddressRange
			Dim destList As New DestNetwork.Parameter.CFilteringAddressRange()
			With destList
				' Index is copied as is, not renumbered by the range's position in the list.
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress

			End With

			Return destList
		End Function
	End Class
End Namespace
