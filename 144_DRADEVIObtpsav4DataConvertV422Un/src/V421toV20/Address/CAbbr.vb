' Converts address abbreviation data from V421 down to V20 by chaining three converters: V421toV30
' and V30toV23 in this assembly, then V23toV20 in the v2 DataConvertV23 converter. Each method
' nests the three calls with the innermost running first, so an object passes through its V30 and
' V23 forms before reaching V20.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV20.Address
Namespace V421toV20.Address

    ''' <summary>
    ''' Address.Abbrを前バージョンへ変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Abbrを所有するAbbrCollectionを新規に作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のAbbrListを所有するAbbrCollection</param>
        ''' <returns>変換先のAbbrListを所有するAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' For example, a V421 collection becomes a V30 collection, that becomes a V23
            ' collection, and the V23toV20 CreateCollection turns it into the returned V20
            ' collection.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' 変換元のAbbrCollectionのList要素を変換先のListに移し変える
        ''' </summary>
        ''' <param name="sourceList">元になるAbbrCollection</param>
        ''' <param name="destList">追加先のAbbrCollection</param>
        ''' <param name="intStartIndex">追加先のListの追加開始インデックス</param>
        ''' <returns>int型 追加された個数が返る</returns>
        ''' <remarks>intStartIndexが存在すればそこに追加する。存在しなければ末尾に追加する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Only the last stage uses MoveCollection. The first two stages build temporary V30
            ' and V23 collections, and the V23toV20 MoveCollection inserts into destList at
            ' intStartIndex and supplies the returned count.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Abbrの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるAbbr</param>
        ''' <param name="dest">変換先となるAbbr(nothing可)</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' Both intermediate stages get Nothing as dest, so no caller object is reused for the
            ' V30 and V23 forms. Only the final stage receives the caller's dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
