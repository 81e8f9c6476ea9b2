' Converts version 2.3 IP filtering settings to version 3.0. ConvertItem copies the enable flag of
' the admission and rejection sides and passes each of their address ranges through ConvertList.
' ConvertList builds a new version 3.0 range with the same index, start and end addresses.
Namespace V23toV30.Admin
Public Class CIPFiltering


    ''' <summary>
    ''' 引数:移し変え元
    ''' 　　:移し変え先
    ''' 戻値:移し変え先
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        If (dest Is Nothing) Then
            dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '許可
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Converted ranges are appended, and existing ranges in dest are not cleared.
                ' Converting twice into the same dest therefore leaves each range in the list
                ' twice.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            '拒否
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With

        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' 引数:移し変え元
    ''' 戻値:移し変え先
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' A new range object is created for each call, so source and result share no range
        ' instance.
        Dim returnValue As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With returnValue
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return (returnValue)

    End Function

End Class
End Namespace
