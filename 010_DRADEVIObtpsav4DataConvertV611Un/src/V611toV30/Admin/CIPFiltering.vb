' Copies Ver.6.11 IP filtering settings into the Ver.3.0 form. The admission part is copied first,
' then the rejection part, each with its enable flag and its address ranges. ConvertList copies
' each range.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V611toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering _
                                    , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                    ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' When the caller passes Nothing, a new object is created. Because dest is ByRef, the
            ' caller's variable then refers to it.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            With dest
                '------------------------------------------------------------------
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add, so entries already in a supplied dest stay in
                    ' front: 1 existing range plus 2 source ranges gives 3. An empty source list
                    ' runs the loop zero times (0 To -1).
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next i
                End With

                '------------------------------------------------------------------
                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next i
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range, not a list. Each call returns a new object with Index,
        ''' StartAddress and EndAddress copied, so ranges are never shared between the source and
        ''' result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class
End Namespace
