' Converts V32 abbreviated-address entries and their collections to V30 form by two separate
' routes. CreateCollection, MoveCollection and ConvertItem go through the V31 format, calling the
' UnityToUnity.V32toV31 converter and passing its result to the UnityToUnity.V31toV30 converter.
' The two Convert overloads instead copy each entry directly. The list overload walks the source
' and calls the item overload, which fills a defaulted V30 object by reflection and then
' recomputes EditFlag. The two routes share no code, so a change to field mapping may need to be
' made in both.
Namespace V32toV30.Address
    ''' <summary>
    ''' 短縮情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮情報リストを作る
        ''' </summary>
        ''' <param name="sourceList">変換元の短縮情報リスト</param>
        ''' <returns>短縮情報リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' V31の短縮情報リストに変換する
            Dim objV31List As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

            '戻り値を返す
            Return UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(objV31List)

        End Function

        ''' <summary>
        ''' 短縮情報リスト（source）の各アイテムを短縮情報リスト（dest）に移し替える
        ''' </summary>
        ''' <param name="sourceList">移し替え元の短縮情報リスト</param>
        ''' <param name="destList">移し替え先の短縮情報リスト</param>
        ''' <param name="intStartIndex">移し替える開始インデックス（目的リスト側）</param>
        ''' <returns>移し替え完了後の移し替え先最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' 移し替えた短縮情報を格納するリストを作成する。
            Dim objMoveAbbr As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

            ' 移し替える。
            Return UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(objMoveAbbr, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 短縮情報クラスのインスタンス（source）の各プロパティを短縮情報クラスのインスタンス（dest）に移し替える
        ''' </summary>
        ''' <param name="source">移し替え元の短縮情報</param>
        ''' <param name="dest">移し替え先の短縮情報</param>
        ''' <returns>移し替え先の短縮情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr,
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' アドレスセクションの変換
            Dim _destAddressSection As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, Nothing)

            ' The V31 entry from the first hop is passed on together with dest, and since dest is
            ' ByRef it goes to the V31-to-V30 ConvertItem by reference.
            Return UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(_destAddressSection, dest)
        End Function

        ''' <summary>
        ''' 短縮情報リストをコピーする
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            '戻り値のリストを確保する
            Dim returnValue As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection()

            'copyする------------------------------------------------------------------------------
            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                'copyしてリストに追加
                returnValue.Add(Convert(item))
            Next

            ' Items are added in source order, one per source item. An empty source gives an empty
            ' collection, while a Nothing source makes For Each throw a NullReferenceException.
            Return returnValue
        End Function

        ''' <summary>
        ''' CAbbrをコピーする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            'copyする------------------------------------------------------------------------------
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr()
            ' Defaults are set before the copy so that any V30 property Transfer does not fill
            ' keeps its default value.
            dest.SetDefault(True)
            ' CTransferByReflection.Transfer copies from source into dest, passed as Object.
            ' EditFlag is overwritten on the next step, so its transferred value never survives.
            CTransferByReflection.Transfer(source, CObj(dest))
            '--------------------------------------------------------------------------------------
            'EditFlagを目的の値に変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' EditFlag now holds the result of Common.CCommon.GetEditFlag for the source flag,
            ' rather than a plain copy of the V32 value.
            Return dest
        End Function

    End Class

End Namespace
