' Converts tracking data from V60 to V23: track info collections, single track entries, track
' settings, and type and size counters. Each method first runs the matching V60toV30 converter,
' giving it Nothing as destination where it takes one. It then passes the V30 result to the
' matching V30toV23 converter, which alone sees the caller's destination or start index. No state
' is shared between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V60toV23.UserAuth
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : CTrackデータオブジェクトの変換クラス
    '
    '## 備考      : 
    '++++++++++++++++++++++++++++++++++++++
    Public Class CTrack

        '******************************************
        '機能      : CTrackInfoCollectionのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection) As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' This is a two-step collection conversion; the collection returned is the one
            ' produced by the V30toV23 step.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V60toV30.UserAuth.CTrack.CreateCollection(sourceList))

        End Function

        '******************************************
        '機能      : MoveCollectionのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The source is first turned into a V30 collection with CreateCollection. The V30toV23
            ' MoveCollection then writes into destList starting at intStartIndex, and its integer
            ' result is returned as is.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(V60toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo, _
                                                ByVal dest As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' Unlike the other methods here, dest is ByVal. If the V30toV23 step replaces its
            ' destination, that change stays inside this method, so the caller must use the
            ' returned object.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V60toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function

        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef and goes only to the V30toV23 step; the V60toV30 step gets Nothing.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V60toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function


        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                                             ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter


            ' The type counter is routed through the CTrack converters of both steps, and dest
            ' reaches only the last one.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V60toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        End Function


        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter


            ' The size counter uses the same two-step routing, with dest used only by the V30toV23
            ' step.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V60toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        End Function

    End Class
End Namespace
