' Converts V34 IP filtering settings to V70 by copying the enable flag and every address range of
' both the admission and the rejection lists, rebuilding each range through ConvertList.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV70.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As DataObjectV70.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Network.CIPFiltering


        With dest
            ''
            '' Admission
            ''
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to dest's existing list, which is not cleared first, so a
                ' dest passed in with ranges keeps them ahead of the converted ones.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next i
            End With

            ''
            '' Rejection
            ''
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next i
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V70 range holding the source's Index, start address and end address unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return dest
    End Function
End Class
End Namespace
