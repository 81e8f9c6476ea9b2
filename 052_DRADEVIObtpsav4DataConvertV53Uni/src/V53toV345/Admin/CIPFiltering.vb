' Turns V53 IP filtering settings into V345 settings for both the admission and the rejection
' list. ConvertItem copies each side's enable flag and sends each address range through
' ConvertList, which returns a new V345 range with the same index, start and end.
Namespace V53toV345.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering _
            ) As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A Nothing dest becomes a new object that the caller receives through ByRef; a
            ' supplied dest is filled where it is.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering
            End If


            With dest

                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added in source order on top of whatever the dest list already
                    ' contains. The list is not cleared, so reusing a dest that has ranges keeps
                    ' the old ones alongside the new.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The same appending applies to rejection ranges, and an empty source list
                    ' leaves the dest list unchanged.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest


        End Function

        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' Every call creates its own range object, so the dest lists never share the V53
            ' instances.
            Dim dest As New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest

        End Function

    End Class
End Namespace
