' Copies IP-filtering settings from the V51 network admin object into a V66 one, covering both the
' admission and the rejection sections. ConvertItem sets each section's enable flag and passes
' every address range through ConvertList. ConvertList builds a new V66 range with the same index,
' start address and end address.
Namespace V51toV66.Admin
    Public Class CIPFiltering

#Region "Converter"

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0


            ' A Nothing dest is replaced by a new object, which reaches the caller through ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: ranges already in dest stay, and
                    ' converting twice into the same dest lists each range twice; an empty source
                    ' list adds nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts a single range despite the parameter name; all three fields are copied
        ''' unchanged into a new object.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
