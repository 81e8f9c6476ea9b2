' Converts V5.3 IP filtering settings into V3.2 ones. The admission block and the rejection block
' each get their enable flag and every address range, and ConvertList turns each range into a new
' V3.2 range with the same index, start and end.
Option Strict Off
Option Explicit On
Namespace V53toV322.Admin
	
Public Class CIPFiltering
	
	'''********************************************************************************
	''' <summary>
	''' v.5.3 -> v.3.2
	''' </summary>
	''' <param name="source">v.5.3 IPFiltering data</param>
	''' <param name="dest">v.3.2 IPFiltering data</param>
	''' <returns>v.3.2 IPFiltering data</returns>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering _
        ) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        ' When an existing dest is passed in, its ranges are kept and the converted ones are
        ' appended after them, so calling this twice on the same object lists each range twice.
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            '1.IpFilteringAdmission
            With .Admission

                '1-1. IsEnable
                .IsEnable = source.Admission.IsEnable

                '1.2 ipv4
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    ' An empty source list runs this loop zero times, because the upper bound is
                    ' then -1.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                Next index

            End With

            '2.Rejection
            With .Rejection

                '2-1. IsEnable
                .IsEnable = source.Rejection.IsEnable

                '1.2 ipv4
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                Next index

            End With

        End With

        Return dest

    End Function

    Public Shared Function ConvertList( _
        ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim _CFiltering As New DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With _CFiltering

            ' The index is copied as-is, not renumbered from the range's position in the list.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With

        Return _CFiltering

    End Function

End Class

End Namespace
