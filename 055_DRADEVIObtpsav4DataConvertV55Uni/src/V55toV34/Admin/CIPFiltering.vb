' Copies V55 IP filtering settings into a V34 object. The admission part and the rejection part
' each take their enable flag and their address ranges, and ConvertList builds one new V34 range
' for each source range.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network

Namespace V55toV34.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        ' A new object is made only when dest is Nothing. Because dest is ByRef, that object also
        ' goes back to the caller.
        If dest Is Nothing Then
            dest = New DataObjectV34.Device.AdminSetting.Network.CIPFiltering()
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced: a dest passed in with ranges keeps them and
                ' gets the source ranges after them. An empty source list adds nothing, but
                ' IsEnable is still copied.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                Next

            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With
        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                      As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
        With destList
            ' Index, start and end are copied unchanged, so the numbering and the address text
            ' stay as they were in the source.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList

    End Function


End Class
End Namespace
