' Copies an IP filtering setting from the V322 data object into the V53 one. For the admission
' side and the rejection side, ConvertItem copies the enable flag and runs every address range
' through ConvertList. ConvertList creates a new V53 range from the source's Index, StartAddress
' and EndAddress.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network

Namespace V322toV53.Admin
    ''' <summary>
    ''' IPアドレスフィルタリング設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリング設定クラス
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A Nothing dest is replaced by a new object, which the caller receives both through
            ' the ByRef parameter and as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' 通過
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added in source order after any ranges already present, since the
                    ' list is never emptied here. An empty source adds none.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                ' 拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection ranges are appended in the same way, on their own list.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アドレスリストコピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A fresh range object is produced for each call, with its values copied as they are.
            Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
