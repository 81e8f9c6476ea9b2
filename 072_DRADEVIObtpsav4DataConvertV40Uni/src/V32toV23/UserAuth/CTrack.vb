' Converts department management data from V3.2 to V2.3 by chaining two converters. Every method
' turns its V3.2 input into a V3.0 object with the V32toV30 CTrack, then passes that object to the
' V30toV23 CTrack method with the same role. Collections, single entries, track settings and both
' counter kinds all follow this pattern, so the field rules live in those two converters. The only
' state is a short-lived V3.0 buffer inside each call.
Namespace V32toV23.UserAuth
    ''' <summary>
    ''' 部門管理データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' コレクションを変換します。
        ''' </summary>
        ''' <param name="sourceList">型変換前リスト</param>
        ''' <returns>型変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' Holds a complete V3.0 copy of the source list, which lives only for this call.
            Dim bufDest As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            bufDest = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(bufDest)

        End Function

        ''' <summary>
        ''' Moves V3.2 entries into an existing V2.3 list, starting at intStartIndex. The whole
        ''' source list is first rebuilt as a V3.0 collection with CreateCollection. Only the second
        ''' step writes into destList, and the Integer it returns is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim bufDest As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            bufDest = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(bufDest, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Converts one entry. Unlike the setting and counter methods, dest is taken by value here,
        ''' so this method cannot hand a new object back through the parameter. The return value is
        ''' the result to use.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            Dim bufDest As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' No intermediate object is supplied. The returned V3.0 entry becomes the input of the
            ' next step.
            bufDest = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(bufDest, dest)

        End Function

        ''' <summary>
        ''' 部門管理Track設定データのセット
        ''' </summary>
        ''' <param name="source">設定データ</param>
        ''' <param name="dest">取得データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            Dim bufSource As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Nothing is passed as the intermediate destination. The returned object, not bufDest,
            ' carries the data into the V2.3 step.
            Dim bufDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            bufSource = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, bufDest)

            ' The caller's dest goes to the final step as given. That step's return value is this
            ' method's result.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(bufSource, dest)

        End Function

        ''' <summary>
        ''' 部門管理カウンタデータのセット
        ''' </summary>
        ''' <param name="source">設定データ</param>
        ''' <param name="dest">取得データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim bufSource As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim bufDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' The same two-step chain as the track setting, applied to type counters.
            bufSource = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, bufDest)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(bufSource, dest)
        End Function

        ''' <summary>
        ''' 部門管理カウンタデータのセット
        ''' </summary>
        ''' <param name="source">設定データ</param>
        ''' <param name="dest">取得データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim bufSource As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim bufDest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' The same chain for size counters; only the counter type differs from the method
            ' above.
            bufSource = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, bufDest)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(bufSource, dest)

        End Function

    End Class

End Namespace
