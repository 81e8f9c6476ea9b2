' Converts V50 IP filtering settings to V53. ConvertItem copies the enable flag of both the
' admission and the rejection side. It turns each address range on each side into a V53 range
' through ConvertList, which copies the index, start address and end address of a single range.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V50toV53.Common

Namespace V50toV53.Admin


Public Class CIPFiltering


 
    ''' <summary>
    ''' Creates dest only when it is Nothing. Ranges are appended after any that dest already holds,
    ''' so passing a filled dest gives combined lists.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' For an empty range list the loop runs from 0 to -1, which is zero times, and
                ' only the flag is copied.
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

    ''' <summary>
    ''' Takes a single range entry and returns a new V53 entry built from it; the source entry is
    ''' only read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim tmp As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With tmp
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return tmp
    End Function
End Class
End Namespace
