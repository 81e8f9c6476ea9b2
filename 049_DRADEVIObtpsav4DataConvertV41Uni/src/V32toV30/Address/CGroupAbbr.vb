' Converts V32 group abbreviated entries, singly or as a collection, to V30 form by passing them
' through the V31 format. The UnityToUnity.V32toV31 converter runs first, and its result goes to
' the UnityToUnity.V31toV30 converter, whose output is returned.
Namespace V32toV30.Address
    ''' <summary>
    ''' グループ短縮情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        '''   グループ短縮情報クラスのインスタンスをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元のグループ短縮情報クラスのインスタンス</param>
        ''' <returns>変換先のグループ短縮情報クラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The V31 collection returned here replaces the one created on the line above, so the
            ' list handed on is the converter's result.
            destList = UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(sourceList)

            '戻り値を返す
            Return UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)

        End Function

        ''' <summary>
        ''' グループ短縮情報クラスのインスタンスをコピーする
        ''' </summary>
        ''' <param name="source">変換元のグループ短縮情報クラスのインスタンス</param>
        ''' <returns>変換先のグループ短縮情報クラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

            ' Single entries take the same V31 route as the collection overload.
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr = UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(source)
            Return UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(dest)

        End Function

    End Class
End Namespace
