' Converts abbreviation entries from the v3 V30 address model to the v2 V23 model, either one item
' at a time or as whole collections. Each method passes its arguments unchanged to the same-named
' method of V30toV23 Address CAbbr in v3 DataConvertV30 UnityToUnity. Results come back from that
' call without change, including the Integer status of the collection move.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V30toV23.Address
    Public Class CAbbr
        ''' <summary>
        ''' CAbbrCollectionを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>CAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CheckListに該当するItemのみコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                                ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) _
                                                As Integer

            ' destList is ByRef, so if the called method also takes it ByRef and assigns a new
            ' collection, the caller receives that object. intStartIndex is passed as given, with
            ' no range check here.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Abbrをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest"></param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)

        End Function
    End Class
End Namespace
