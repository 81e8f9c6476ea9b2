' Converts V5.2.1 track info, track settings and counters to V3.0 by chaining two converters. Each
' method first converts to V5.3 through V521toV53.UserAuth.CTrack, passing Nothing as the
' destination so a fresh intermediate object is made. It then hands that object, together with the
' caller's destination, to V53toV30.UserAuth.CTrack. No fields are mapped in this class itself.
Namespace V521toV30.UserAuth
    ''' <summary>
    ''' V5.2.1の集計情報をV3.0へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 集計情報のコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The first stage receives a fixed False as its second argument, and the collection it
            ' returns is what the V5.3-to-V3.0 stage converts.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(V521toV53.UserAuth.CTrack.CreateCollection(sourceList, False))
        End Function

        ''' <summary>
        ''' 集計情報をコピーする
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Because dest is ByVal here, this call never reassigns the caller's variable; the
            ' converted object is available through the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(V521toV53.UserAuth.CTrack.ConvertItem(source, Nothing, False), dest)
        End Function

        ''' <summary>
        ''' 集計設定をコピーする
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Passes a fixed False to the first stage, as CreateCollection and ConvertItem do; the
            ' two counter conversions below take no such flag.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(V521toV53.UserAuth.CTrack.ConvertTrackSetting(source, Nothing, False), dest)
        End Function

        ''' <summary>
        ''' カウンタ（種別）をコピーする
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(V521toV53.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' カウンタ（サイズ）をコピーする
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(V521toV53.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
