' Copies IP filtering settings from a V521 object into a V30 object field by field. ConvertItem
' fills the admission (allow) side and then the rejection (deny) side. It hands each address range
' to ConvertList, which builds one V30 range per call.
Namespace V521toV30.Admin
    ''' <summary>
    ''' IPFiltering設定項目をΣ4 V521 から Σ3 V30へ変換するクラス
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPFiltering設定をΣ4 V521 から Σ3 V30へ変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換済データ</returns>
        ''' <remarks>変換先がNOTHINGならば新規インスタンスを作成し、返り値として返す。</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            'インデックス
            Dim i As Integer = 0
            '変換先がNothing
            If (dest Is Nothing) Then
                ' Because dest is ByRef, the caller's variable also receives this new instance,
                ' not just the return value.
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'アクセス許可する
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's list, not swapped in, so a dest that already
                    ' holds 2 ranges ends up with 5 after a source with 3; an empty source list
                    ' adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                'アクセスを拒否する
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Takes a single range despite its name and returns a new V30 range with the same index,
        ''' start address and end address.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim ReturnDataSet As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With ReturnDataSet
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return ReturnDataSet
        End Function
    End Class
End Namespace
