' Copies V53 IP filtering settings into a V30 object. ConvertItem fills the admission and
' rejection sections, and ConvertList builds one V30 address range from each V53 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace V53toV30.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Creates dest when it is Nothing and hands it back both through ByRef and as the return
    ''' value. Ranges are appended to the existing lists, so a dest that already holds ranges keeps
    ''' them and gains the new ones after them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim cnt As Integer = 0


        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' The loop runs to Count - 1, so an empty source list runs zero times and leaves
                ' the target list untouched.
                For cnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(cnt)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For cnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(cnt)))
                Next
            End With
        End With


        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return dest
    End Function
End Class
End Namespace
