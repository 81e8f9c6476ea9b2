' Converts IP filtering settings from V66s to V72: the admission and rejection rules each keep
' their enable flag, and every address range is rebuilt as a new V72 range object. ConvertItem
' fills either a new object or the one passed in, and uses ConvertList for each range entry.
Imports V66s = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting

Namespace V66stoV72.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' 単一アイテムの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>上書き時の時に使用</remarks>
        Public Shared Function ConvertItem(ByVal source As V66s.Network.CIPFiltering, _
            ByRef dest As V72.Network.CIPFiltering) As V72.Network.CIPFiltering

            Dim i As Integer = 0
            'V66s以降メンバーは少ないが非対応のメンバーは直接設定される

            If dest Is Nothing Then dest = New V72.Network.CIPFiltering
            ' Ranges are appended to the existing lists without clearing them, so a dest that
            ' already holds ranges ends up with its old entries followed by the converted ones.
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' For an empty source list the upper bound is -1, so no entries are added.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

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
        ''' Builds one new V72 range from a single source range, copying Index, StartAddress and
        ''' EndAddress unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V66s.Network.Parameter.CFilteringAddressRange) As V72.Network.Parameter.CFilteringAddressRange
            Return New V72.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
        End Function
    End Class
End Namespace
