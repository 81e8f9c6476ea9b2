' Converts V421 IP filtering settings to V611. For both the admission and the rejection side, the
' enabled flag is copied and every address range is rebuilt as a new V611 range through
' ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network

Namespace V421toV611.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0
            ' Ranges are appended to whatever dest already holds, not replacing it, so an existing
            ' dest keeps its earlier ranges.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list gives Count - 1 = -1, so the loop body never runs.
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


        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                            ) As Parameter.CFilteringAddressRange
            ' Each call returns a new object with Index, StartAddress and EndAddress copied
            ' unchanged.
            Dim dest As New Parameter.CFilteringAddressRange

            With dest

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest
        End Function


    End Class

End Namespace
