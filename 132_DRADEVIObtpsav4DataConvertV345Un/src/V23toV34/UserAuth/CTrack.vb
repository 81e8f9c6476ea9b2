' Converts track records, and their settings and counters, from the V23 data objects to the V34
' ones in two steps. Each public method first runs the V23toV30 converter of the same name to
' build a V30 intermediate. It then hands that intermediate to the matching V30toV34 converter and
' returns that converter's result unchanged. The methods share no state and can be called in any
' order, and each intermediate V30 object exists only within one call. Null handling, defaults and
' validation all come from the two delegated converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV34.UserAuth
Public Class CTrack
    ''' <summary>
    ''' 一覧を作成します
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Dim objV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim objV34 As DataObjectV34.Device.UserAuth.CTrackInfoCollection

        ' The source list reaches only the V23toV30 step, which builds a complete new V30
        ' collection; the V34 side sees just that intermediate.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        objV34 = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(objV30)

        Return (objV34)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intCount As Integer

        ' The whole source is first turned into a fresh V30 collection with CreateCollection. Only
        ' the second step then touches the caller's destList.
        Dim objV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        ' destList and intStartIndex go on to the V30toV34 MoveCollection. Changes it makes to the
        ' list's contents reach the caller, and its count is returned as is.
        intCount = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(objV30, destList, intStartIndex)

        Return (intCount)
    End Function

    ''' <summary>
    ''' Unlike the other methods, dest is ByVal here. If a new object is produced down the chain,
    ''' the caller gets it only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo

        Dim objV30 As DataObjectV30.Device.UserAuth.CTrackInfo
        Dim objV34 As DataObjectV34.Device.UserAuth.CTrackInfo

        ' The first step is given Nothing as its destination, so no caller object is involved
        ' there; the caller's dest reaches only the second step.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(objV30, dest)
        Return (objV34)
    End Function
    ''' <summary>
    ''' 設定情報のみ変換
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
        ' Same two-step chain, limited to the settings part: the V30 settings are built from
        ' source with no destination, then given with dest to the V30toV34 step.
        Dim objV30Src As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Dim objV30Dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(objV30Src, dest)
        Return (objV30Dest)
    End Function
    ''' <summary>
    ''' 機能別カウンタ
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        ' The per-function counters follow the same chain, with only the second step receiving the
        ' caller's dest.
        Dim objV30Src As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Dim objV30Dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(objV30Src, dest)
        Return (objV30Dest)
    End Function
    ''' <summary>
    ''' サイズ別カウンタ
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        ' The size counters follow the same chain; the value returned is exactly what the V30toV34
        ' step returns.
        Dim objV30Src As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Dim objV30Dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(objV30Src, dest)
        Return (objV30Dest)
    End Function

End Class
End Namespace
