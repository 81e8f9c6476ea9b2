' Copies V53 IP filtering settings into V30 objects for both the admission and the rejection list.
' Each list is an enable flag plus address ranges that ConvertList converts one by one.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V53toV30.Admin

Public Class CIPFiltering
#Region "ConvertItem"

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer
        ' A new object is created only when dest is Nothing, and ByRef hands it back to the
        ' caller's variable.
        If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order without clearing the list, so a reused dest
                ' keeps its earlier ranges ahead of these. An empty source list adds nothing.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
            'Rejection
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
    ''' Builds a new range holding the same index, start address and end address. A Nothing argument
    ''' fails on the first read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
