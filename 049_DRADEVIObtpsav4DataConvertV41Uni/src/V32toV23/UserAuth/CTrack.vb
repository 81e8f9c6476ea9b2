' Converts V32 track-counter data to V23 form: track info lists and items, track settings, and
' type and size counters. Every method takes the same two-hop route. The V32 input is converted by
' the UnityToUnity.V32toV30 CTrack converter, and that V30 result goes to the matching
' UnityToUnity.V30toV23 CTrack method, whose return value is passed straight back. The class keeps
' no state and maps no field itself, so any change to how a track field converts belongs in one of
' those two converters.
Namespace V32toV23.UserAuth
    ''' <summary>
    ''' TrackCounter情報に関するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' TrackCounterリストを作る
        ''' </summary>
        ''' <param name="sourceList">変換元のTrackCounterリスト</param>
        ''' <returns>TrackCounterリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' The whole V32 list is turned into a V30 collection before the second hop, so the V23
            ' list is built from that collection and not from the V32 items directly.
            Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(objV30List)

        End Function

        ''' <summary>
        ''' TrackCounterリスト（source）の各アイテムをTrackCounterリスト（dest）に移し替える
        ''' </summary>
        ''' <param name="sourceList">移し替え元のTrackCounterリスト</param>
        ''' <param name="destList">移し替え先のTrackCounterリスト</param>
        ''' <param name="intStartIndex">移し替える開始インデックス（目的リスト側）</param>
        ''' <returns>移し替え完了後の移し替え先最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' The first hop uses CreateCollection, not a move: all V32 items become a new V30
            ' collection, and only the second hop writes into destList.
            Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' destList and intStartIndex are forwarded untouched, and the returned destination
            ' index is the one the V30-to-V23 MoveCollection reports.
            Return UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(objV30List, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' TrackCounterクラスのインスタンスを変換する
        ''' </summary>
        ''' <param name="source">変換元のTrackCounterクラスのインスタンス</param>
        ''' <param name="dest">変換先のTrackCounterクラスのインスタンス</param>
        ''' <returns>変換先のTrackCounterクラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the V30 destination, so no caller object takes part in the
            ' first hop, and the intermediate V30 item is used only within this call.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' Here dest is ByVal, unlike the ByRef dest of the other converters in this class. If
            ' the second hop builds a new object, the caller's variable is not updated, so use the
            ' return value instead.
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(objV30, dest)

        End Function

        ''' <summary>
        ''' TrackCounter設定用パラメータをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' The V30 setting is an intermediate built without a destination object and used only
            ' as input to the second hop.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' Because dest is ByRef it is forwarded by reference, so whether the caller's variable
            ' is replaced depends on the V30-to-V23 ConvertTrackSetting.
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)

        End Function

        ''' <summary>
        ''' TypeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters take the same route as track settings: a V30 counter is built from
            ' source with no destination object.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)

        End Function

        ''' <summary>
        ''' SizeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same two-hop pattern as type counters, through the CTrack
            ' converters rather than the CUser ones.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)

        End Function

    End Class

End Namespace
