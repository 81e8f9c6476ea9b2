' Copies V53 IP filtering settings into the V30 type field by field, with no intermediate type.
' The admission and rejection sides each get their enable flag and a converted copy of every
' address range.
Namespace V53toV30.Admin
Public Class CIPFiltering

#Region " Conversion "

    '---- Convert item  
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim intCount As Integer = 0
        ' A dest of Nothing is replaced with a new object, and because dest is ByRef the caller
        ' sees it. An existing dest is filled in place, and ranges are appended to its lists;
        ' nothing here clears them.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' For an empty source list the upper bound is -1, so the body never runs. With two
                ' ranges it runs for indexes 0 and 1.
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                Next
            End With
        End With

        Return dest
    End Function

    '---- Convert list 
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Despite its name, this converts a single range into a new V30 object.
        Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
