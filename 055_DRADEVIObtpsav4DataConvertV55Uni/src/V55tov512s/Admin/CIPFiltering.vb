' Converts a V55 IP filtering setting into its V512s form. The enable flag of the admission and
' rejection parts is copied, and each of their address ranges is converted by ConvertList and
' appended to the destination lists in source order.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network

Namespace V55tov512s.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' With dest set to Nothing, a new object is created and also returned through the ByRef
    ''' argument. An existing dest keeps any ranges it already holds, because converted ranges are
    ''' only appended with Add.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV512s.Device.AdminSetting.Network.CIPFiltering()
        End If

        '格納
        With dest
            '許可設定
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' A zero Count gives an upper bound of -1, so the loop body does not run and the
                ' list stays as it was.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            '拒否設定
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
    ''' Builds a fresh range object on each call and copies only Index, StartAddress and EndAddress,
    ''' so the result shares no object with the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        'Index
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return dest
    End Function

End Class
End Namespace
