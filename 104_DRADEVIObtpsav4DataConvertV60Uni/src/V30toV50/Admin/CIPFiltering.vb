Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V30toV50.Admin
	''' <summary>
	''' Unlike the V23 classes, this class maps IP filtering from V30 to V50 field by field here
	''' instead of forwarding.
	''' </summary>
	Public Class CIPFiltering

#Region "Methods added For Unity Addressing"

		''' <summary>
		''' Convert device IPFiltering Item from V30 to V50.
		''' </summary>
		''' <param name="source">Source IPFiltering Item: V30</param>
		''' <param name="dest">Destination IPFiltering Item: V50</param>
		''' <returns>IPFiltering Item: V50</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 50 dataobject.
		''' </remarks>
		Public Shared Function ConvertItem(ByVal Source As V30.CIPFiltering, ByRef dest As V50.CIPFiltering) As V50.CIPFiltering
			Dim ix As Integer

			' A Nothing dest gets a new V50 object, which reaches the caller through ByRef.
			If dest Is Nothing Then
				dest = New V50.CIPFiltering
			End If

			' Source, Source.Admission and Source.Rejection are read without checks, so none of
			' them may be Nothing.
			With dest

				'Admission
				With .Admission
					.IsEnable = Source.Admission.IsEnable

					' Ranges are appended after any entries dest already holds, and the list is
					' not cleared first. Converting into the same dest twice therefore lists each
					' range twice. An empty source list adds nothing.
					For ix = 0 To Source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(Source.Admission.AddressRangeList.Item(ix)))
					Next
				End With

				'Rejection
				With .Rejection
					.IsEnable = Source.Rejection.IsEnable

					' Rejection ranges go only into the Rejection list and keep the source order,
					' as the admission ranges do.
					For ix = 0 To Source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(Source.Rejection.AddressRangeList.Item(ix)))
					Next
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Convert device IPFiltering list from V30 to V50.
		''' </summary>
		''' <param name="source">Source IPFiltering List: V30</param>
		''' <returns>IPFiltering List: V50</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 50 dataobject.
		''' </remarks>
		Public Shared Function ConvertList(ByVal Source As V30.Parameter.CFilteringAddressRange) As V50.Parameter.CFilteringAddressRange
			' Each call makes a new V50 range. Index is copied as it is, not renumbered, so gaps
			' or repeats from V30 remain.
			Dim objItem As New V50.Parameter.CFilteringAddressRange

			With objItem
				.Index = Source.Index
				.StartAddress = Source.StartAddress
				.EndAddress = Source.EndAddress
			End With

			Return objItem
		End Function

#End Region

	End Class
End Namespace
