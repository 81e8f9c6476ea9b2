' Converts V53 IP filtering settings to V51 for both the admission and the rejection side.
' ConvertItem copies each side's enable flag and hands each address range to ConvertList, which
' builds a new V51 range holding the same index, start address and end address.
Namespace V53toV51.Admin

    ''' <summary>
    ''' IPFiltering 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        '''<summary>
        ''' IPFiltering
        ''' </summary>
        ''' <param name="source">変換もとアイテム</param>  
        ''' <param name="dest">変換先(.NewItem)アイテム</param>
        ''' <returns>変換先(.NewItem)アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                    ByRef dest As DataObjectV51.Device.AdminSetting.Network.CIPFiltering _
                                   ) As DataObjectV51.Device.AdminSetting.Network.CIPFiltering

            'インデックス用のカウント
            Dim intCount As Integer = 0
            ' When dest is given, its existing objects are reused, and ranges are appended after
            ' any already present in its lists rather than replacing them.
            If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Network.CIPFiltering

            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list runs the loop zero times (0 To -1), leaving the dest
                    ' list unchanged; intCount is reused for the rejection loop below.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next intCount
                End With
                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next intCount
                End With
            End With

            'オブジェクトを返す
            Return dest

        End Function

        '''<summary>
        ''' フィルタリングアドレス範囲を変換します
        ''' </summary>
        ''' <param name="sourceList">変換もとアドレス範囲</param>
        ''' <returns>変換後のアドレス範囲</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new V51 range is built on each call, so the returned object is distinct from the
            ' source range.
            Dim resultList As New DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With resultList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return resultList
        End Function

    End Class


End Namespace
