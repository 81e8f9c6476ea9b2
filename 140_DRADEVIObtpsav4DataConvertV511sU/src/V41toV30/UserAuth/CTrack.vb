' Converts account track data from the V4.1 model to the V3.0 model: the track info collection,
' single track items, the track setting, and the user-type and paper-size counters. Every method
' is a one-line pass-through to the method of the same name in
' UnityToUnity.V41toV30.UserAuth.CTrack, so its behaviour on null or empty input is whatever that
' class does. Collections take two steps: CreateCollection supplies the destination, and
' MoveCollection then fills it from a start index.
Imports DRADEVIO.bt.psa.v4.DataConvertV41

Namespace V41toV30.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' アカウントトラック情報コレクションの変換先作成処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <returns>BlankDest 空の変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The returned collection is the destList to hand to MoveCollection; this wrapper
            ' keeps no reference to it.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' アカウントトラック情報コレクションの内容変換処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <param name="destList">ConvertDest 変換先データ</param>
        ''' <param name="intStartIndex">処理開始番号</param>
        ''' <returns>コピー後、次の処理開始番号</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Feeding the returned integer back as intStartIndex on a following call against the
            ' same destList resumes the copy where this call ended, so a source can be moved in
            ' several passes.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' アカウントトラック情報アイテムの変換
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Unlike the other converters here, dest is ByVal. Replacing it inside the called
            ' method cannot reach the caller's variable, so use the returned object.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' アカウントトラック設定の変換
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef and passed straight through, so whether the caller's variable can be
            ' replaced depends on the called method's own signature.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' ユーザー種別カウンタのコピー
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' This has the same parameter types as CUser.ConvertTypeCounter, but it is routed to
            ' the CTrack implementation rather than the CUser one.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' 用紙サイズカウンタのコピー
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Like ConvertTypeCounter above, this is routed to the CTrack implementation, and
            ' CUser accepts the same size counter types.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
