' Converts V50 IP filtering settings to the V30 form. It copies the admission and rejection enable
' flags and turns each address range into a V30 range through ConvertList.
Imports DRADEVIO.bt.psa.v3

Namespace V50toV30.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Ranges are appended to dest's existing lists rather than replacing them. A dest that
        ''' already holds 2 admission ranges ends with 5 after a source with 3. A Nothing dest is
        ''' replaced by a new object, which the caller also receives through ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress into a new V30 range, with no check on the
        ''' addresses.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With
                {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}

        End Function

    End Class
End Namespace
