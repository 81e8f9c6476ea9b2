' Converts V32 network IP filtering settings, both permit and reject address ranges, to the V66
' objects. ConvertItem copies each enable switch and turns every range into a V66 range through
' ConvertList.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter

Namespace V32toV66.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' 変換
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        Dim intIndex As Integer = 0

        ' A supplied dest is reused, and its range lists are only appended to, never cleared.
        ' Converting into a dest that already holds ranges leaves the old ranges ahead of the new
        ' ones.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            '通過入射(許可フィルタリング)   :CAdmission
            With .Admission
                .IsEnable = source.Admission.IsEnable                                   'セット有無
                ' Ranges keep source order; an empty source list adds nothing.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1         '最大値
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With

            '拒否入射                    (拒否フィルタリング) :CRejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable                                   'セット有無
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1         '最大値
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList _
    (ByVal source As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        ' Each range becomes a new V66 object holding the source's Index and its start and end
        ' addresses unchanged.
        Dim ret As New CFilteringAddressRange

        With ret
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return ret
    End Function
End Class
End Namespace
