' Converts user-auth track data from the Ver.5.4 model to the Ver.2.0 model by chaining three
' existing converters: Ver.5.4 to Ver.3.0, Ver.3.0 to Ver.2.3, then Ver.2.3 to Ver.2.0. Each
' method has no logic or state of its own. It nests the first two calls so that the inner result
' feeds the outer one, then hands the Ver.2.3 result to the last stage. Only that last stage sees
' the caller's destination object or list, and its result is what the caller gets back.
Imports myEXT = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports mySrcExt = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace V54toV20.UserAuth
Public Class CTrack

    ''' <summary>コレクションを変換する。</summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>Ver2.0 CTrackInfoCollectionオブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As myEXT.CTrackInfoCollection) As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

        ' The inner call runs first and yields Ver.3.0 data, which the outer call turns into
        ' Ver.2.3. Neither stage is given a destination, so this intermediate collection exists
        ' only as a return value.
        Dim collectionV23 As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.CreateCollection(sourceList))
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(collectionV23)
    End Function

    ''' <summary>コレクションへ移し変える。</summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">移し変え先コレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>destListの次に移すべきインデックス</returns>
    ''' <remarks>
    ''' <para>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</para>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As myEXT.CTrackInfoCollection, _
                                          ByRef destList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' The whole source list is converted through both earlier stages before anything is moved,
        ' so destList receives nothing if either of those stages throws.
        Dim collectionV23 As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.CreateCollection(sourceList))
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(collectionV23, destList, intStartIndex)
    End Function

    ''' <summary>アイテムを変換する</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function ConvertItem(ByVal source As myEXT.CTrackInfo, ByVal dest As psa.v2.DataObject.Device.UserAuth.CTrackInfo) As psa.v2.DataObject.Device.UserAuth.CTrackInfo

        ' Unlike the other converters here, dest is ByVal. If the last stage creates a new object
        ' instead of filling the one given, the caller's variable is not updated, so callers
        ' should use the return value.
        Dim dataV23 As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        dataV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(dataV23, dest)
    End Function

    ''' <summary>TrackSettingクラス：このクラス自信を新しく作った物と仮定して、変換情報を設定します。</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As mySrcExt.CTrackSetting, ByRef dest As psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef and goes straight to the final stage, so any object that stage assigns to
        ' it also reaches the caller's variable.
        Dim dataV23 As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        dataV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(dataV23, dest)
    End Function


    ''' <summary>変換を行います。UserCounter（TypeCounter)クラス</summary>
    ''' <param name="source">変換元オブジェクト CUserCounterコレクション</param>
    ''' <param name="dest">変換先オブジェクト CUserCounterコレクション</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As mySrcExt.CTypeCounter, ByRef dest As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' Follows the same three-hop order as ConvertTrackSetting. The counter is routed through
        ' each version's CTrack converter.
        Dim dataV23 As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        dataV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(dataV23, dest)
    End Function

    ''' <summary>変換を行います。UserCounter（SizeCounter)クラス</summary>
    ''' <param name="source">変換元オブジェクト CUserCounterコレクション</param>
    ''' <param name="dest">変換先オブジェクト CUserCounterコレクション</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As mySrcExt.CSizeCounter, ByRef dest As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' Same pattern for the size counter: intermediate stages get Nothing, and only the final
        ' stage receives the caller's dest by reference.
        Dim dataV23 As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        dataV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(dataV23, dest)
    End Function
End Class
End Namespace
