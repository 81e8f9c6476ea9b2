' Converts V65 track information, track settings, and per-type and per-size counters to V20. Each
' value passes through the V65toV30, V30toV23 and V23toV20 converters in that order. Every method
' builds the intermediate V30 and V23 objects itself, and only the last stage sees the caller's
' destination. MoveCollection differs from CreateCollection only at the final step, where the
' converted V23 list is placed into an existing V20 list from a start index.
Namespace V65toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' トラック情報　コンバート
        ''' </summary>
        ''' <param name="sourceList">入力</param>
        ''' <returns>出力</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' Both intermediate collections are newly created, so the whole source list is
            ' converted before anything reaches V20.
            Dim destList23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
                V30toV23.UserAuth.CTrack.CreateCollection(V65toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' The V20 collection returned is built by the final stage alone, and no destination is
            ' supplied at any step.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destList23)
        End Function
        ''' <summary>
        ''' トラック情報　コンバート(途中位置指定_ユーザデータに追加するので）
        ''' </summary>
        ''' <param name="sourceList">入力</param>
        ''' <param name="destList">出力</param>
        ''' <param name="intStartIndex">開始インデクス</param>
        ''' <returns>移行件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CTrackInfoCollection _
                                             , ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                             , ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first converted into a fresh V23 collection. The start
            ' index is applied only at the last step, against the caller's V20 list.
            Dim destList23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
                V30toV23.UserAuth.CTrack.CreateCollection(V65toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' The returned count comes unchanged from the V23toV20 MoveCollection; this method
            ' adds no counting of its own.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(destList23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' トラック情報　コンバート
        ''' </summary>
        ''' <param name="source">入力</param>
        ''' <param name="dest">出力</param>
        ''' <returns>出力</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CTrackInfo _
                                        , ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo _
                                        ) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' Nothing is passed as destination to both intermediate stages. The caller's dest,
            ' taken ByVal here, is handed only to the V23toV20 ConvertItem.
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = _
                V30toV23.UserAuth.CTrack.ConvertItem(V65toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(dest23, dest)
        End Function
        ''' <summary>
        ''' トラック設定　コンバート
        ''' </summary>
        ''' <param name="source">入力</param>
        ''' <param name="dest">出力</param>
        ''' <returns>出力</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting _
                                                        , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                        ) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' Track settings follow the same chain, and the ByRef dest is forwarded only to the
            ' final stage.
            dest23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V65toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(dest23, dest)
        End Function
        ''' <summary>
        ''' 種類別カウンタ　コンバート
        ''' </summary>
        ''' <param name="source">入力</param>
        ''' <param name="dest">出力</param>
        ''' <returns>出力</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
                                                        , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                        ) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Per-type counters use the CTrack converters of each stage, not the CUser ones that
            ' the user conversion uses for the same counter type.
            dest23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V65toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(dest23, dest)
        End Function
        ''' <summary>
        ''' サイズ別カウンタ　コンバート
        ''' </summary>
        ''' <param name="source">入力</param>
        ''' <param name="dest">出力</param>
        ''' <returns>出力</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
                                                        , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                        ) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Per-size counters also go through the CTrack converter at each stage, with Nothing
            ' as the intermediate destinations.
            dest23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V65toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(dest23, dest)
        End Function
    End Class
End Namespace
