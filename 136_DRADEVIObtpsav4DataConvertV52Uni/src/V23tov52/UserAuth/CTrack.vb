' Converts tracking information from V23 to V52: the tracking-info collection, single tracking
' entries, the track setting, the per-type counter option and the per-size counter setting. Every
' method runs the value through the V23-to-V30 converter and then the V30-to-V52 converter, so the
' V30 object is only a temporary bridge. MoveCollection converts the whole source list first and
' then lets the V52 stage insert it into an existing collection at the given index. No state is
' shared, so the methods can be called independently and in any order.
Namespace V23tov52.UserAuth
    ''' <summary>
    ''' 追跡情報関連を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' リストのコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            Dim tmpTrack As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            ' The V30 collection built here is the sole input to the V52 stage; the V23 list is
            ' not used after this line.
            tmpTrack = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' The second stage returns a V52 collection, which is returned as is.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.CreateCollection(tmpTrack)

            Return (ReturnList)

        End Function


        ''' <summary>
        ''' 指定位置にデータを挿入
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>挿入開始位置</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) _
                                              As Integer


            Dim tmpTrack As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim tmpFLag As Integer

            ' MoveCollection reuses the V30 converter's CreateCollection, so the full source list
            ' is converted before anything is inserted into destList.
            tmpTrack = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' destList and intStartIndex go to the V52 MoveCollection unchanged. Its integer
            ' result is returned without adjustment, so the meaning of that number is set by the
            ' V52 stage.
            tmpFLag = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.MoveCollection(tmpTrack, destList, intStartIndex)

            Return (tmpFLag)

        End Function

        ''' <summary>
        ''' 追跡情報設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo

            Dim tmpTrack As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo = Nothing


            ' Nothing is passed directly as the V30 destination, so the first stage converts from
            ' scratch and its return value is used.
            tmpTrack = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' Here dest is a ByVal parameter, unlike in ConvertTrackSetting and the counter
            ' methods. If the V52 stage swaps in a new object, only the return value shows it to
            ' the caller.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertItem(tmpTrack, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' トラック情報
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
                                                    ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim tmpTrack As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            ' Starts as Nothing so the first stage has no prior V30 track setting to update.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing


            tmpTrack = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(d, tmpParam)
            ' The caller's dest is forwarded to the second stage, and the V52 track setting it
            ' produces is returned.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertTrackSetting(tmpTrack, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' タイプ別カウンター集計機能オプション設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                                                   ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter _
                                                   ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tmpTrack As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing


            ' The per-type counter takes the same two hops, through the ConvertTypeCounter members
            ' of the CTrack converters.
            tmpTrack = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(d, tmpParam)
            ' Whatever the V52 stage returns is the result; dest is not read here.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertTypeCounter(tmpTrack, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' サイズ別カウンター設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                                                   ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter _
                                                   ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tmpTrack As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing


            ' The per-size counter also starts from an empty V30 destination and relies on the
            ' first stage's return value.
            tmpTrack = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(d, tmpParam)
            ' Callers should use the V52 per-size counter returned here, since this method sets
            ' nothing on dest itself.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertSizeCounter(tmpTrack, dest)

            Return (ReturnList)

        End Function

    End Class
End Namespace
