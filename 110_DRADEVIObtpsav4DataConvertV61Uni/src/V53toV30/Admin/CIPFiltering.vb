' Copies IP filtering settings from the V53 admin network model into the V30 one field by field.
' For both the admission and the rejection side it copies the enable flag and every address range.
' ConvertItem drives the copy and calls ConvertList once per range.
Option Explicit On
Option Strict On


Imports Itm = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace V53toV30.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As Itm.CIPFiltering, ByRef dest As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim idx As Integer = 0
        ' dest is ByRef, so a newly created object is handed back through the caller's variable as
        ' well as returned.
        If dest Is Nothing Then dest = New V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For idx = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                    ' them. For example, two source ranges run idx from 0 to 1 and add two
                    ' entries.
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
    ''' Converts one range by copying its index, start address and end address.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As Itm.Parameter.CFilteringAddressRange) As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim returnList As New V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        With returnList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With

        Return returnList
    End Function

End Class
End Namespace
