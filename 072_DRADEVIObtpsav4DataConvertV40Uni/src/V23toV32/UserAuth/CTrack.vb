' Converts user-auth tracking data from V23 objects to V32 objects with no conversion logic of its
' own. Each method first runs its input through the matching V23toV30 CTrack converter, then hands
' the V30 result to the V30toV32 CTrack converter and returns that result. The V30 object lives
' only between the two calls, so the class keeps no state. The order is fixed because the second
' stage only accepts V30 types.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V23toV32.UserAuth
Public Class CTrack

#Region "App Methods "
    ''' <summary>
    ''' トラッキングデータのコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>詳細テーブルに変換後データ結果返す</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        ' The inner call runs first and builds a whole V30 collection from sourceList, and the
        ' outer call turns it into the V32 collection that is returned. V4 and v4 name the same
        ' namespace because Visual Basic ignores case in identifiers.
        Return V4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))

    End Function
    ''' <summary>
    ''' データコピーする
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="destList">変換結果を格納するコレクション</param>
    ''' <param name="intStartIndex">目標位置</param>
    ''' <returns>目標位置</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim retCollectionV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' The whole source is converted before anything reaches destList, so every item already
        ' sits in this temporary V30 collection when the copy starts.
        retCollectionV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        ' destList and intStartIndex go straight to the second stage, and its Integer result (the
        ' target position, per the doc comment) is returned unchanged. Because destList is ByRef
        ' here, a reassignment that stage makes through a ByRef parameter reaches the caller.
        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(retCollectionV30, destList, intStartIndex)

    End Function
    ''' <summary>
    ''' ひとつのトラッキングデータ変換
    ''' </summary>
    ''' <param name="source">入力 1つのトラッキングデータ</param>
    ''' <param name="dest">出力 1つのトラッキングデータ</param>
    ''' <returns>1つのトラッキングデータ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CTrackInfo) As v3.DataObjectV32.Device.UserAuth.CTrackInfo
        Dim sourceItem As CTrackInfo = source
        Dim destItem As v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing

        ' Nothing is passed as the target, so the V30 item used next is whatever the first stage
        ' returns.
        destItem = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(sourceItem, Nothing)

        ' Only the second stage ever sees the caller's dest object.
        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(destItem, dest)
    End Function
    ''' <summary>
    ''' TrackSettingを変換する
    ''' </summary>
    ''' <param name="source">入力 TrackSetting</param>
    ''' <param name="dest">出力 TrackSetting</param>
    ''' <returns>TrackSetting結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        Dim sourceTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
        Dim destTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

        ' destTrackSetting is still Nothing when it is passed, so the first stage gets no existing
        ' V30 object, and its return value replaces the variable.
        destTrackSetting = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(sourceTrackSetting, destTrackSetting)

        ' The ByRef dest is forwarded to the V32 stage. ConvertTypeCounter and ConvertSizeCounter
        ' below repeat this pattern, with Nothing as the intermediate target.
        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(destTrackSetting, dest)

    End Function
    ''' <summary>
    ''' TypeCounterを変換する
    ''' </summary>
    ''' <param name="source">入力 TypeCounter</param>
    ''' <param name="dest">出力 TypeCounter</param>
    ''' <returns>TypeCounter結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        Dim sourceTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        Dim destTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        ' This is the same chain as ConvertTrackSetting, using the CTypeCounter converters of both
        ' stages.
        destTrackSetting = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(sourceTrackSetting, destTrackSetting)

        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(destTrackSetting, dest)

    End Function
    ''' <summary>
    ''' SizeCounterを変換する
    ''' </summary>
    ''' <param name="source">入力 SizeCounters</param>
    ''' <param name="dest">出力 SizeCounters</param>
    ''' <returns>SizeCounters結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        Dim sourceTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        Dim destTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        ' The same chain again for size counters: V23 CSizeCounter to V30, then V30 to the V32
        ' object returned to the caller.
        destTrackSetting = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(sourceTrackSetting, destTrackSetting)

        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(destTrackSetting, dest)

    End Function
#End Region

End Class
End Namespace
