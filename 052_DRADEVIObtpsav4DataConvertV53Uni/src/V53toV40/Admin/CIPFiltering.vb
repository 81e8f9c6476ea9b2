' Copies V53 IP address filter settings into the V40 model. These cover a permit ("Admission")
' range list and a deny ("Rejection") range list, each with its own enable switch. ConvertItem
' copies each enable switch and passes every range through ConvertList. ConvertList makes one new
' V40 range with the same index, start and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV40.Common


Namespace V53toV40.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' dest is ByRef. When the caller passes Nothing, a new object is created and the caller's
    ''' variable receives it. The same object is also returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

        Dim intCnt As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission                                                                         'IPアドレスフィルターの範囲指定受信の設定
                .IsEnable = source.Admission.IsEnable                                               'IPアドレスフィルターの範囲指定受信の設定可否

                ' Ranges are appended, not replaced. If dest already has entries, the source
                ' ranges are added after them. An empty source list adds nothing.
                For intCnt = 0 To source.Admission.AddressRangeList.Count - 1                        'IPアドレスフィルターの範囲指定受信の設定可否

                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))

                Next
            End With

            With .Rejection                                                                         'IPアドレスフィルターの範囲指定遮断の設定可否
                .IsEnable = source.Rejection.IsEnable                                               'IPアドレスフィルターの範囲指定遮断の設定可否

                For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1                        'IPアドレスフィルター

                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))

                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Despite its name, this converts a single range. It copies Index as well, so each range keeps
    ''' its numbering from the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList                                                                                           'IPアドレスフィルター
            .Index = sourceList.Index                                                                           'インデックス
            .StartAddress = sourceList.StartAddress                                                             '開始アドレス
            .EndAddress = sourceList.EndAddress                                                                 '終了アドレス
        End With

        Return destList

    End Function


End Class
End Namespace
