' Converts track data from V32 objects into V23 objects by chaining the V32toV30 and V30toV23
' CTrack converters. That data covers track info collections, single track info items, track
' settings, and per-type and per-paper-size counters. Every method follows the same path: the V32
' input becomes a V30 intermediate, and the V30toV23 step turns it into the result, receiving the
' caller's destination where the method has one. The class holds no state, so its methods can be
' called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V32toV23.UserAuth
Public Class CTrack

    ''' <summary>
    ''' コレクションの生成
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection

        Dim v30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' The intermediate V30 collection is built fresh here and is never seen by the caller.
        v30 = V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
        CreateCollection = V30toV23.UserAuth.CTrack.CreateCollection(v30)

    End Function

    ''' <summary>
    ''' コレクションをコピー
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        Dim v30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' The whole source is first built into a new V30 collection rather than moved. Only the
        ' second step writes into destList, starting at intStartIndex. Its Integer result is
        ' returned unchanged.
        v30 = V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
        MoveCollection = V30toV23.UserAuth.CTrack.MoveCollection(v30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' アイテムをコピー
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo

        Dim v30 As DataObjectV30.Device.UserAuth.CTrackInfo

        ' Nothing is passed as the V30 destination, so the intermediate item comes only from the
        ' first step's return value. The caller's dest is given to the V30toV23 step alone.
        v30 = V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ConvertItem = V30toV23.UserAuth.CTrack.ConvertItem(v30, dest)

    End Function

    'トラック設定クラス変換
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim v30d As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        ' v30d starts as Nothing and serves only as the first step's destination argument. The
        ' returned v30 is what the second step reads, together with the caller's dest.
        v30 = V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, v30d)
        ConvertTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30, dest)

    End Function

    'タイプ別トラック情報クラス変換
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                       ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim v30d As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Same two-step pattern as the track setting conversion. The intermediate is read from the
        ' return value, not from v30d.
        v30 = V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, v30d)
        ConvertTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30, dest)

    End Function


    '用紙サイズ別トラック情報クラス変換
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim v30d As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Same two-step pattern: the per-paper-size counter goes V32 to V30 to V23, and the
        ' V30toV23 result is returned.
        v30 = V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, v30d)
        ConvertSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30, dest)

    End Function



End Class
End Namespace
