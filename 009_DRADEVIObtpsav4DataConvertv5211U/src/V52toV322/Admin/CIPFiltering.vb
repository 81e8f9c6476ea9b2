' Copies IP filtering settings into a destination object: the admission and rejection enable flags
' and their address ranges. ConvertItem walks both range lists and calls ConvertList for each
' range, which builds a new range object with the same index, start address and end address.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4



Namespace V52toV322.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' convert IP filtering item
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <param name="dest">dest</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer

        ' When dest is Nothing, a new object is made and returned through the ByRef argument.
        ' Otherwise the given object is updated in place and returned.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            '-- admission --
            With .Admission
                ''IsEnable
                .IsEnable = source.Admission.IsEnable
                ''Ip address list
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                Next
            End With
            '-- Rejection --
            With .Rejection
                ''IsEnable
                .IsEnable = source.Rejection.IsEnable
                ''Ip address list
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                Next
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Convert filtering address range
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Despite its name this converts a single range and returns a new object, not the source
        ' instance.
        Dim destList As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function

End Class
End Namespace
