' Converts V40 IP filtering settings to V613 by copying the enable flag of the admission and
' rejection filters and converting each of their address ranges through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace V40toV613.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' プロパティConvert変換
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' dest is ByRef and is created when Nothing. Converted ranges are appended to dest's
            ' existing AddressRangeList contents, which are not cleared first, so a populated dest
            ' keeps its old ranges ahead of the new ones.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Network.CIPFiltering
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

        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V613 object with the same Index, StartAddress and
            ' EndAddress; the addresses are copied unchanged and are not validated.
            Return New DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}
        End Function

    End Class
End Namespace
