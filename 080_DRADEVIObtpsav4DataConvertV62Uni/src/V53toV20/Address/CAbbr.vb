' Converts V53 address abbreviation data down to the V20 form by chaining three existing
' converters: V53 to V30, V30 to V23, and V23 to V20. No field is handled here. Each method feeds
' the result of one stage into the next, and the intermediate stages are given no target object.
' Only the last stage sees the caller's destination: ConvertItem passes dest to it, and
' MoveCollection passes destList and intStartIndex, so the V23toV20 stage decides which entries
' get overwritten.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports V20 = DRADEVIO.bt.psa.v2
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V62 = DRADEVIO.bt.psa.v4.DataConvertV62
Namespace V53toV20.Address
    ''' <summary>
    ''' The class offers the same CreateCollection, MoveCollection and ConvertItem trio as the stage
    ''' converters. In MoveCollection the V23 collection is built in full before the final stage
    ''' runs, and the returned count is whatever that stage reports.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionの作成・コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>コピーしたList</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As V20.DataObject.Device.Address.CAbbrCollection

            ' 作成したListを返す
            'V53 -> V30 -> V23 -> V20
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
                    V62.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                     V62.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' CAbbrCollectionのコピー(上書き型)
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <param name="destList">コピー先リスト</param>
        ''' <param name="intStartIndex">コピー開始Index</param>
        ''' <returns>コピーした件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, _
                                              ByRef destList As V20.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' V53 -> V30 -> V23 -> V20
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
                          V62.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                           V62.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' CAbbr(変換単位)のコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V53.Device.Address.CAbbr, _
                                           ByRef dest As V20.DataObject.Device.Address.CAbbr) As V20.DataObject.Device.Address.CAbbr

            ' V53 -> V30 -> V23 -> V20
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                    V62.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                     V62.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
