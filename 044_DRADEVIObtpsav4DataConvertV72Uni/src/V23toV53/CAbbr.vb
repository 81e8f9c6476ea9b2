Imports KM = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KM3 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53

Namespace Address

    ''' <summary>
    ''' Abbr変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr


        ''' <summary>
        ''' 宛先情報 リスト構造生成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後宛先情報リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As KOM.Device.Address.CAbbrCollection) As KM3.Device.Address.CAbbrCollection
            Return V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' アドレス情報を移動する
        ''' </summary>
        ''' <param name="sourceList">移動元リスト</param>
        ''' <param name="destList">移動先リスト</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>終了インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As KOM.Device.Address.CAbbrCollection, ByRef destList As KM3.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole sourceList is first turned into a new V3.0 collection, so the V30toV53
            ' move applies intStartIndex to that intermediate collection and returns its index
            ' from it; destList is filled only in that second stage.
            Return V30toV53.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' アドレス変換
        ''' </summary>
        ''' <param name="source">変換元アドレス</param>
        ''' <returns>変換後アドレス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KOM.Device.Address.CAbbr, ByRef dest As KM3.Device.Address.CAbbr) As KM3.Device.Address.CAbbr
            Dim item As KM.Device.Address.CAbbr = Nothing
            ' item starts as Nothing, and only the first stage's return value goes on, with the
            ' caller's dest, into the V3.0-to-V5.3 conversion.
            Return V30toV53.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, item), dest)
        End Function

    End Class

End Namespace

End Namespace
