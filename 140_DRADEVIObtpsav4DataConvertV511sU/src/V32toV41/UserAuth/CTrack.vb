' Converts V32 track-info records and their setting and counter objects to the V41 form. Every
' call is delegated to the same-named method of
' DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack, with the arguments passed on unchanged and
' its result returned. CreateCollection produces a new V41 collection from a V32 one, while
' MoveCollection writes into an existing destination from a given index and reports how many
' entries it handled. The single-object converters can also be used on their own, and the class
' holds no state, so calls may come in any order.
Imports com_v2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports com_v5 = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V32toV41.UserAuth
    Public Class CTrack

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTrackInfoクラスコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>
        '''     not Nothing:作成したコレクション
        '''     Nothing:作成失敗
        ''' </returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As com_v2.UserAuth.CTrackInfoCollection) As com_v5.UserAuth.CTrackInfoCollection
            ' Nothing is validated here, so an empty or Nothing source list is handled entirely by
            ' the called CreateCollection.
            Dim wList As com_v5.UserAuth.CTrackInfoCollection = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.CreateCollection(sourceList)

            Return wList
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTrackInfoクラスコレクションの同期を取る
        ''' </summary>
        ''' <param name="sourceList">同期元リスト</param>
        ''' <param name="destList">同期先リスト</param>
        ''' <returns>処理したオブジェクト数</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As com_v2.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As com_v5.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so it is the caller's own collection variable that gets
            ' synchronised. intStartIndex is forwarded untouched, and the count returned is the
            ' callee's, not recomputed here.
            Dim wCount As Integer = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

            Return wCount
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTrackInfoクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As com_v2.UserAuth.CTrackInfo, _
                                           ByVal dest As com_v5.UserAuth.CTrackInfo) As com_v5.UserAuth.CTrackInfo

            ' Unlike the setting and counter converters, dest is ByVal here. Even if the callee
            ' swaps in a new object, the caller's variable keeps its old reference, so read the
            ' converted item from the return value, especially when passing Nothing.
            Dim wObj As com_v5.UserAuth.CTrackInfo = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.ConvertItem(source, dest)

            Return wObj
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTrackSettingクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As com_v2.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As com_v5.UserAuth.Parameter.CTrackSetting) As com_v5.UserAuth.Parameter.CTrackSetting

            ' Copies a track setting block. Because dest is ByRef, a replacement object assigned
            ' downstream would reach the caller.
            Dim wObj As com_v5.UserAuth.Parameter.CTrackSetting = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)

            Return wObj

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTypeCounterクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As com_v2.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As com_v5.UserAuth.Parameter.CTypeCounter) As com_v5.UserAuth.Parameter.CTypeCounter

            ' This type-counter conversion is for track data. CUser has a method with the same
            ' signature, but this one forwards to the CTrack converter, so pick the class that
            ' matches the record being converted.
            Dim wObj As com_v5.UserAuth.Parameter.CTypeCounter = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)

            Return wObj

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CSizeCounterクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As com_v2.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As com_v5.UserAuth.Parameter.CSizeCounter) As com_v5.UserAuth.Parameter.CSizeCounter

            ' Like ConvertTypeCounter, this size-counter conversion is routed to the CTrack
            ' converter rather than the CUser one.
            Dim wObj As com_v5.UserAuth.Parameter.CSizeCounter = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)

            Return wObj

        End Function

    End Class
End Namespace
