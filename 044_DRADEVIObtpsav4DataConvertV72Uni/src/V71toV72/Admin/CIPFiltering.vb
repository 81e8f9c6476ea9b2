Imports commonV71=DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports netWorkV71=DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports netWorkV72=DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network

Namespace V71toV72.Admin
    Public Class CIPFiltering

#Region "Convert Item"
        ''' <summary>
        ''' Convert one CIPFiltering.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As netWorkV71.CIPFiltering, _
                            ByRef dest As netWorkV72.CIPFiltering _
                            ) As netWorkV72.CIPFiltering
            Dim index As Integer = 0

#Region "Set default"
            If (dest Is Nothing) Then
                dest = New netWorkV72.CIPFiltering
            End If

            'NOT to set editflag because default data only generate GUI, is not write to device.
            'Set the defaule value,the EditFlag is always NULL. 
#End Region

            ' Ranges are appended to the lists dest already holds and nothing is cleared first. A
            ' dest that already has ranges ends up with both sets.
            With dest
                'File No = 1
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list runs no iterations, and ranges keep their source order.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next
                End With

                ' File No 4
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert one item of FilteringAddressRange(and AddressRangeList) from the source(V71) to the dest(V72).
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As netWorkV71.Parameter.CFilteringAddressRange) As netWorkV72.Parameter.CFilteringAddressRange
            Dim resultList As New netWorkV72.Parameter.CFilteringAddressRange
            ' The Index is copied as is and not renumbered, so any gaps or repeats in the source
            ' remain.
            resultList.Index = sourceList.Index
            resultList.StartAddress = sourceList.StartAddress
            resultList.EndAddress = sourceList.EndAddress

            Return resultList
        End Function
#End Region

    End Class
End Namespace
