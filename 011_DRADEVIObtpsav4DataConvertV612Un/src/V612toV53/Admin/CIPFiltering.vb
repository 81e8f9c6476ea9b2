' Converts V612 IP-filtering settings, meaning a permit rule and a reject rule, each with an
' enable switch and a list of address ranges, into V53 form. ConvertItem copies both enable
' switches and passes each range through ConvertList, which builds one new V53 range per source
' range.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V612toV53.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks>個別変換</remarks>
        Public Shared Function ConvertItem(ByVal source As _
            DataObjectV612.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
            ) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' dest is ByRef, so a newly allocated object also reaches the caller's variable. An
            ' existing dest is updated in place and returned.
            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            With dest
                ' 通信許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended, so any ranges already on a passed-in dest
                    ' stay in front of them. An empty source list runs the loop zero times.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                ' 通信拒否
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
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks>個別変換</remarks>
        Public Shared Function ConvertList(ByVal sourceList As _
            DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range object is created on each call. Index, start and end addresses are
            ' copied unchanged, without checking their order or format.
            Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                ' 開始アドレス
                .StartAddress = sourceList.StartAddress
                ' 終了アドレス
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
