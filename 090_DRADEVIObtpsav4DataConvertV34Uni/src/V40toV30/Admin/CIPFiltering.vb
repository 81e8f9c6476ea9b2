' Converts V40 IP filtering settings directly to V30, with no intermediate version. ConvertItem
' copies the enable switch of the admission and rejection sections. It passes each of their
' address ranges through ConvertList, which copies index, start and end address into a new V30
' range.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV30.Admin
    Public Class CIPFiltering

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   単数データの値を変換します
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">更新先データ</param>
        ''' <returns>更新先データ</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
        ) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            '位置
            Dim index As Integer = 0

            ' When dest is Nothing a new V30 object is made, and because dest is ByRef the
            ' caller's variable then refers to it too.
            If dest Is Nothing Then

                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest
                '■□当クラスでの変換□■
                '許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added to whatever AddressRangeList dest already holds, so
                    ' converting into a filled dest appends rather than replaces. An empty source
                    ' list makes the loop run from 0 To -1, zero times.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                '拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection follows the same append rule. For example, two source ranges add
                    ' two V30 ranges in the same order.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With

            End With

            ConvertItem = dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   ユーザー設定詳細の値を変換します
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>コレクションデータ</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object, so the V30 lists never hold the V40 range
            ' objects themselves.
            ConvertList = New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With ConvertList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
        End Function


    End Class
End Namespace
