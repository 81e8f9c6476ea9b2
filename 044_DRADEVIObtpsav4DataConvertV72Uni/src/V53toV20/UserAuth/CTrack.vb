' Converts V53 user-authentication track data to V20 by passing each value through three chained
' converters in order: V53 to V30, V30 to V23, then V23 to V20. Collections, single track records
' and parameter objects (track settings, type counters and size counters) all follow this path,
' and no fields are mapped here. Every intermediate stage that takes a destination is given
' Nothing, so only the last stage sees a caller-supplied object. The class keeps no state, and its
' Shared methods can be called in any order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2

Imports CTrackInfoV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
Imports CTrackInfoV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
Imports CTrackInfoV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

Imports CTrackInfoCollectionV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
Imports CTrackInfoCollectionV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
Imports CTrackInfoCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

Imports CTrackSettingV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
Imports CTrackSettingV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
Imports CTrackSettingV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

Imports CTypeCounterV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

Imports CSizeCounterV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

Namespace V53toV20.UserAuth
    Public Class CTrack

#Region " CreateCollection "

        ''' <summary>
        ''' Track情報のコレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">コピー元のコレクション</param>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollectionV53) As CTrackInfoCollectionV20
            ' Builds a V20 collection from the source list. The V53-to-V30 and V30-to-V23 steps
            ' each produce an intermediate collection that is used only as input to the next step.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Track情報のコレクションを移動する
        ''' </summary>
        ''' <param name="sourceList">元コレクション</param>
        ''' <param name="destList">先コレクション</param>
        ''' <param name="intStartIndex">指定されたCTrackInfoCollectionのインデックスから0からカウント開始する。</param>
        ''' <returns>追加した行数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollectionV53, ByRef destList As CTrackInfoCollectionV20, ByVal intStartIndex As Integer) As Integer
            ' Both early stages use CreateCollection, so the whole source list first becomes a V23
            ' collection. Only the final V23-to-V20 stage moves items into destList. intStartIndex
            ' is passed through unchanged (for example, 3 reaches that stage as 3), and the count
            ' returned is whatever that stage reports.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

#End Region

#Region " ConvertItem "

        ''' <summary>
        ''' Track情報ひとつを変換する
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>    
        Public Overloads Shared Function ConvertItem(ByVal source As CTrackInfoV53, ByVal dest As CTrackInfoV20) As CTrackInfoV20
            ' Converts a single track record. Unlike the parameter converters below, dest is
            ' declared ByVal here, so a replacement made by the final stage reaches the caller
            ' only through the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' CTrackSetting を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As CTrackSettingV53, ByRef dest As CTrackSettingV20) As CTrackSettingV20
            Dim V30Data As CTrackSettingV30
            ' Stage one produces a standalone V30 track setting, with no destination supplied.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' The V30 value goes to V23 with Nothing as its destination, and then into the
            ' caller's dest at the V20 stage.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V30Data, Nothing), dest)
        End Function


        ''' <summary>
        ''' CTypeCounter を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounterV53, ByRef dest As CTypeCounterV20) As CTypeCounterV20
            Dim V30Data As CTypeCounterV30
            ' Type counters go through the CTrack converters here. CUser has its own parallel
            ' chain for the same parameter types.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            ' Same shape as ConvertTrackSetting: V30 to V23 with Nothing as destination, then V23
            ' to V20 into dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V30Data, Nothing), dest)
        End Function


        ''' <summary>
        ''' CSizeCounterListV23 を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounterV53, ByRef dest As CSizeCounterV20) As CSizeCounterV20
            Dim V30Data As CSizeCounterV30
            ' Size counters follow the same three-stage path as type counters.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            ' Only this last call is given the caller's dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V30Data, Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
