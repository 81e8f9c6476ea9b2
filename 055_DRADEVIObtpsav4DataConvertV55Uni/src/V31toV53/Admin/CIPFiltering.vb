' Converts V31 IP filtering settings, made up of an admission part and a rejection part that each
' hold an enable flag and a list of address ranges, into the V53 object. ConvertItem fills dest,
' creating it when Nothing, and calls ConvertList once per source range to build a fresh V53 range
' for each list.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V31toV53.Admin
    ''' <summary>
    ''' IPフィルタリング設定変換クラス
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                        As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '------- 許可設定 -------
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    '------- 許可 許可一覧 -------
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to whatever dest's list already holds, in source
                        ' order, so a reused dest keeps its old ranges; an empty source list adds
                        ' nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '------- 拒否設定 -------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    '------- 拒否 拒否一覧 -------
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Same append rule as the admission list.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' アドレスリスト
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a new V53 range on each call and copies Index, StartAddress and EndAddress
            ' unchanged, with no range or format check.
            Dim dest As New v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class

End Namespace
