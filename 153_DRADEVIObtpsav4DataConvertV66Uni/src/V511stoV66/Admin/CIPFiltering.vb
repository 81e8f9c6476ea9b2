' Converts V511s IP filtering settings into their V66 form. ConvertItem copies the enable flag of
' both the admission and the rejection settings. It then adds a converted copy of each source
' address range to the matching destination list, using ConvertList to build each range.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V511stoV66.Common 'CReflection参照の為

Namespace V511stoV66.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' アドレス変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        'Destクラス
        If dest Is Nothing Then
            ' Only created when the caller passes Nothing; a supplied dest is filled in place and
            ' returned. Its range lists are not cleared first, so any ranges it already holds
            ' remain alongside the added ones.
            dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            'IPフィルタリング設定/ネットワークアクセス許可設定
            '翻訳モデルから変換
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' An empty source list gives a loop from 0 to -1, which runs no times and adds
                ' nothing.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    '配列数分移す
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            'IPフィルタリング設定/ネットワークアクセス拒否設定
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
    ''' 値を入れ込む
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call yields a new V66 range. Index is copied as is, not renumbered, so the
        ' destination keeps the source numbering even though ranges are added in list order.
        Dim ret As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With ret
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return ret
    End Function
End Class
End Namespace
