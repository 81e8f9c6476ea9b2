' Copies IP filtering settings from the V322 data object into the V421 one. ConvertItem handles
' the admission side and then the rejection side, copying each enable flag and passing every
' address range through ConvertList, which builds a new V421 range from the V322 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V322toV421.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                            ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As DataObjectV421.Device.AdminSetting.Network.CIPFiltering


            Dim i As Integer = 0
            ' Because dest is ByRef, a new object created here is also seen through the caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, so entries already in dest's list stay ahead of the
                        ' copied ones; dest's Admission and Rejection and their lists must already
                        ' exist, since nothing here creates them.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objRet As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With objRet
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return objRet
        End Function


    End Class

End Namespace
