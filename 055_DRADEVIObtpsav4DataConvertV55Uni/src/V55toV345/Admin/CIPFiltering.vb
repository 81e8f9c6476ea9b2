' Converts an IP filtering setting from V55 to V345 objects. ConvertItem copies the enable flag of
' the admission part and the rejection part, and turns each of their address ranges into a V345
' range through ConvertList.
Namespace V55toV345.Admin

Public Class CIPFiltering

    ''' <summary>
    ''' １つ分のIP Filteringデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    Public Overloads Shared Function ConvertItem( _
        ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering) As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' dest is ByRef, so a new object made for a Nothing argument is also written back to the
        ' caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering()
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to the existing list, which is not cleared first, so a dest
                ' that already holds ranges ends up with both the old and the new ones; an empty
                ' source list adds none.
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
    ''' Converts a single range, copying Index, StartAddress and EndAddress unchanged into a new
    ''' V345 object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim DestList As New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With DestList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return DestList

    End Function


End Class

End Namespace
