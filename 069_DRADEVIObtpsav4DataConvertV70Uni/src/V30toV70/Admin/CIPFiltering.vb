' Copies v30 IP filtering settings into the v70 object: an admission list and a rejection list of
' address ranges, each with its own enable flag. Every range is converted through ConvertList.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network

Namespace V30toV70.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest when it is Nothing and stores it back through ByRef. Ranges are appended in
        ''' source order to dest's existing lists, which are not cleared, so any ranges dest already
        ''' holds stay in front of the new ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            Dim idx As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For idx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new v70 range holding the source's Index, StartAddress and EndAddress
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}
        End Function
    End Class

End Namespace
