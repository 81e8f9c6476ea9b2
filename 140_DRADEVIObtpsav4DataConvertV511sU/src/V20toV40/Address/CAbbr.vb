' Converts address-book abbreviation data from the v2 data-object model to the V40 model in three
' version steps that always run in the same order: V20 to V23, V23 to V30, then V30 to V40. Each
' step is handled by the CAbbr converter for that step. CreateCollection and MoveCollection lift
' whole collections, and ConvertItem lifts a single entry. Intermediate objects live only in
' locals, and the class keeps no state, so calls are independent of each other.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports kmds = DRADEVIO.bt.psa.v2.DataObject
Imports kmds23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports kmds30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV40.Address
    Public Class CAbbr

        ''' <summary>
        ''' Abbr項目
        ''' </summary>
        ''' <param name="sourceList">更新前項目</param>
        ''' <returns>更新後abbr項目</returns>
        ''' <history>        
        ''' No.    日付（dd/MM/yyyy)    Name    Comment
        '''                                      変更コレクションを返す様に修正
        ''' --------------------------------------------------------------------
        ''' 001    2011/09/13            PSA     CH10対応
        ''' 002    2011/09/22            PSA     CH10対応(課題No.82)
        ''' </history>
        Public Overloads Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            ' The V30 collection is the hand-off point. The inner call builds a V23 collection
            ' from sourceList, and the outer call turns that into V30 before the final step runs.
            Dim retCol As kmds30.Device.Address.CAbbrCollection
            retCol = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' Whatever the V30toV40 step returns, Nothing included, goes back to the caller
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(retCol)

        End Function


        ''' <summary>
        ''' Abbrコレクション情報移動
        ''' </summary>
        ''' <param name="sourceList">更新前項目</param>
        ''' <returns>更新後Abbr最終インデックス</returns>
        ''' <history>        
        ''' No.    日付        Name   Comment
        ''' 001    2013/02/19  PSA    V3.0
        ''' </history>
        Public Overloads Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intRet As Integer
            Dim colNext As kmds30.Device.Address.CAbbrCollection

            ' This is the same two-step lift as in CreateCollection. Only the final step differs:
            ' it moves the items into destList instead of building a new collection.
            colNext = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                      DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' destList is ByRef and is passed straight on, so the caller sees a collection that
            ' this step assigns. intStartIndex reaches only this step, and the index it returns is
            ' the method's result.
            intRet = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(colNext, destList, intStartIndex)
            Return intRet

        End Function


        ''' <summary>
        ''' Abbr情報変換
        ''' </summary>
        ''' <param name="source">更新前項目</param>
        ''' <param name="dest">更新後abbr</param>
        ''' <returns>Address項目</returns>
        ''' <history>        
        ''' No.    日付         Name   Comment
        ''' ---------------------------------------------------------------
        ''' 001    2011-09-13   PSA    CH10対応
        ''' </history>
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            Dim sourceV23 As kmds23.Device.Address.CAbbr
            Dim sourceV30 As kmds30.Device.Address.CAbbr
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr

            sourceV23 = Nothing
            ' Nothing is passed as the V23 destination, so the caller's dest plays no part in the
            ' intermediate steps, and only the returned value is carried forward.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, sourceV23)

            sourceV30 = Nothing
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(sourceV23, sourceV30)

            ' The caller's dest is first used here. Because it is ByRef, any object the final step
            ' assigns to it reaches the caller as well as being returned.
            retItem = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(sourceV30, dest)
            '戻り値
            Return retItem
        End Function

    End Class
End Namespace
