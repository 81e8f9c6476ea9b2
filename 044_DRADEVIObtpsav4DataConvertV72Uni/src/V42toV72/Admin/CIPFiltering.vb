' Converts V42 network IP-filtering settings into V72 form. ConvertItem copies the enable flag of
' the admission and rejection sides and rebuilds each address range through ConvertList, which
' copies Index, StartAddress and EndAddress into a new V72 range object.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V42toV72.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' When dest is Nothing, a new object is created and handed back to the caller through
        ''' ByRef. When dest is given, converted ranges are appended, in source order, after any
        ''' ranges its lists already hold, so converting twice into the same object leaves each
        ''' range in the list twice.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V72.Device.AdminSetting.Network.CIPFiltering) As V72.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            If dest Is Nothing Then
                dest = New V72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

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

        Public Shared Function ConvertList(ByVal sourceList As V42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New V72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With _
                             {.Index = sourceList.Index, _
                              .StartAddress = sourceList.StartAddress, _
                              .EndAddress = sourceList.EndAddress}
        End Function
    End Class
End Namespace
