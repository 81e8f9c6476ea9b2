' Converts address-book abbreviation entries from the V23 data model to the V52 model in two hops.
' Each method first hands the V23 object to the V23-to-V30 converter, then gives the resulting V30
' object to the V30-to-V52 converter and returns what that second stage returns. No state is kept
' between calls, so the three shared methods can be called in any order. Building a new
' collection, inserting into an existing V52 collection at a given index, and converting a single
' item all follow this same path.
Namespace V23tov52.Address
    ''' <summary>
    ''' アドレス帳関連を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' リストのコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection

            Dim tmpAbbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection

            ' The V30 collection exists only as a hand-off between the two converters; nothing
            ' here inspects or keeps it, so any filtering or defaulting comes from those two
            ' stages.
            tmpAbbr = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Address.CAbbr.CreateCollection(tmpAbbr)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' 指定位置にデータを挿入
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>挿入開始位置</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) _
                                              As Integer


            Dim tmpAbbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim tmpFLag As Integer

            ' The whole source list is converted to a fresh V30 collection first, so the insert
            ' below works on V30 items rather than on the V23 originals.
            tmpAbbr = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            ' destList is passed on and intStartIndex goes through unchanged; the integer the V52
            ' stage returns is handed back as is, with no check or adjustment here.
            tmpFLag = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Address.CAbbr.MoveCollection(tmpAbbr, destList, intStartIndex)

            Return (tmpFLag)

        End Function

        ''' <summary>
        ''' 短縮先クラス
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = source
            Dim tmpAbbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr
            ' Starts as Nothing so the first stage gets no existing V30 object to fill; the value
            ' it returns, not this variable, is what goes on to the V52 stage.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing


            tmpAbbr = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(d, tmpParam)
            ' dest is forwarded to the second stage untouched; this method neither reads it nor
            ' replaces it.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Address.CAbbr.ConvertItem(tmpAbbr, dest)

            Return (ReturnList)

        End Function

    End Class
End Namespace
