Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace v5211toV40.Admin
	''' <summary>
	''' Converts IP filtering settings: the enable state and the address ranges for both the
	''' admission and the rejection lists.
	''' </summary>
	Public Class CIPFiltering

#Region "ConvertItem(source As CIPFiltering, ByRef dest As CIPFiltering) As CIPFiltering"
		''' <summary>
		''' This function create destination object and sets the source data.
		''' </summary>
		''' <param name="source">source object</param>
		''' <param name="dest">desination object</param>
		''' <returns>Returns the created object. </returns>
		''' <remarks>The destination object. </remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
         ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

			Dim index As Integer = 0

			' An existing target is updated in place. Its range lists are not cleared first, so
			' converted ranges are appended after any ranges it already holds.
			If dest Is Nothing Then dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering()
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are added in source order, so their order in the list matches the
					' source. An empty source list adds nothing.
					For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest

        End Function
#End Region

#Region "ConvertList(source As CFilteringAddressRange) As CFilteringAddressRange"
        ''' <summary>
        ''' This function create destination object and sets the source data.
        ''' </summary>
        ''' <param name="sourceList">source object</param>
        ''' <returns>Returns the created object. </returns>
        ''' <remarks>The destination object. </remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new range object is made each time, so the result shares no object with the
            ' source. Index and both addresses are copied as they are.
            Dim dest As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
