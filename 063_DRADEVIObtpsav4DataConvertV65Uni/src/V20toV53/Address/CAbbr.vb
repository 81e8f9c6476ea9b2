' Converts address abbreviation data from V20 to V53 by routing it through the V20→V23 and V23→V30
' converters and then the V30→V53 converter. CreateCollection writes the chain as one nested
' expression, while MoveCollection and ConvertItem keep the V30 result in a local first; the order
' of stages is the same in every method. Only the last stage sees the caller's destination or
' start index, and no state is shared between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V20toV53.Address
    '''-----------------------------------------------------
    ''' <summary>
    ''' 宛先短縮データV20→V53変換クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CAbbr

        '''-----------------------------------------------------
        ''' <summary>
        ''' CAbbrCollection型データの作成
        ''' </summary>
        ''' <param name="sourceList">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
                                       ) As CAbbrCollection

            ' Evaluated innermost first: V20→V23, then V23→V30, then V30→V53, with no intermediate
            ' kept.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 宛先短縮データの移し替え
        ''' </summary>
        ''' <param name="sourceList">変換もとのデータ</param>
        ''' <param name="destList">変換後のデータ(ref)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>データ数</returns>
        '''-----------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                                              , ByRef destList As CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            ' 前段の形式を変換してから変換
            Dim _destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The entire source list is converted to V30 before any entry is moved into destList.
            _destList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' destList and intStartIndex matter only to the V30→V53 stage, whose returned data
            ' count is passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(_destList, destList, intStartIndex)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 宛先短縮の変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' V30 form of the single abbreviation entry.
            Dim _dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Both earlier stages get Nothing as destination, so the caller's dest is not involved
            ' until the V30→V53 call.
            _dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            ' Returns the V53 abbreviation built by the final stage from the V30 intermediate and
            ' dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(_dest30, dest)
        End Function
    End Class

End Namespace
