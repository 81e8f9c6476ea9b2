' Maps V5.0 IP filtering settings onto the V3.0 object by copying the admission and rejection
' parts field by field. ConvertItem walks both address range lists and turns each range into a new
' V3.0 range through ConvertList.
Namespace V50toV30.Admin
    ''' <summary>Change from V5.0 to V3.0</summary>
    ''' <remarks>Add 2009/04/03</remarks>
    Public Class CIPFiltering

        ''' <summary>Convert From V5.0 to V3.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V3.0</param>
        ''' <remarks>Add 2009/04/03</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' If the caller passes no object, a new one is created; otherwise the caller's object
            ' is filled in and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended rather than replacing what dest already holds. For
                    ' example, a dest whose Admission list has 1 range, given a source with 2
                    ' ranges, ends with 3. An empty source list leaves the loop unrun.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' Rejection ranges follow the same append rule, in source order.
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>Convert Item From V5.0 to V3.0</summary>
        ''' <param name="sourceList">V5.0</param>
        ''' <remarks>Add 2009/04/02</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite its name, this converts a single range, always into a new object, copying
            ' Index, StartAddress and EndAddress.
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
