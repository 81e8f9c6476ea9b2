' Converts address book abbreviation data from V30 down to V20 by going through V23. The
' V30-to-V23 abbreviation converter in this assembly runs first, and the V23-to-V20 converter in
' the V2 library turns its result into the V20 type. Collections, ranged moves and single items
' all follow that same order, and no state is shared between calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V30toV20.Address
    ''' <summary>
    ''' アドレス帳の省略名変換用クラス
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' アドレス帳省略名のコレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            ' The new V20 collection is built from the V23 intermediate, never from the V30 list
            ' itself.
            Dim v23Collection As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV55.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v23Collection)
        End Function

        ''' <summary>
        ''' 指定された範囲のオブジェクトを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">移動開始位置</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The full collection is converted to V23 before the range is taken, so intStartIndex
            ' counts positions in the V23 intermediate. The returned count comes from the
            ' V23-to-V20 move.
            Dim v23Collection As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV55.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v23Collection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' アドレス帳省略名をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            ' Nothing is passed as the V23 target, so the caller's dest is used only by the second
            ' stage, which receives it ByRef and may replace it.
            Dim v23Object As v2.DataObjectV23.Device.Address.CAbbr = v4.DataConvertV55.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v23Object, dest)
        End Function

    End Class

End Namespace
