' Copies IP/MAC address filtering settings from the 3.2.2 model to the 5.5 model. ConvertItem
' copies the enable flag of the admission and rejection settings. It then converts each of their
' address ranges through ConvertList, which builds a new 5.5 range for every entry.
Imports V322 = DRADEVIO.bt.psa.v4
Imports V55 = DRADEVIO.bt.psa.v4

Namespace V322toV55.Admin
    ''' <summary>
    ''' IP/MACアドレスフィルタリング
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Model version 3.2.2 から　5.5へデータコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー先データオブジェクト</param>
        ''' <remarks>アイテムの変換処理</remarks>
        Public Shared Function ConvertItem(ByVal source As V322.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                        ByRef dest As V55.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As V55.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            ' Ranges are appended, in source order, to the AddressRangeList that dest already
            ' holds. The list is not cleared first, so a dest that already has ranges ends up
            ' holding both the old and the new entries.
            Dim intCounter As Integer = 0
            If dest Is Nothing Then dest = New V55.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intCounter = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCounter)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCounter)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Model version 3.2.2　から　5.5へデータコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <remarks>アイテムの変換処理</remarks>
        Public Shared Function ConvertList(ByVal source As V322.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V55.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Always returns a new object, so the destination never shares a range instance with
            ' the source; Index is copied as is rather than renumbered.
            Dim dest As New V55.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
