Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
''' <summary>
''' Every member is a Shared two-hop pass-through, and the class has no fields.
''' </summary>
Public Class CTrack
#Region "TrackInfo"

    ''************************************************************************************
    ''' <summary>
    ''' TrackInfo変換
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト一覧</param>
    ''' <returns>変換後オブジェクト一覧</returns>
    ''' <history>v2.000  2014.02.28  合併
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function CreateCollection(ByVal sourceList As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

        ' The whole source list is converted to a DataObjectV23 collection first; the second hop
        ' then builds the v2.DataObject collection from it.
        Dim tmpResult As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        ' CTrackInfoCollection here is the v2.DataObject type brought in by the Imports, not the
        ' DataObjectV23 type named on the line above.
        Dim ret As CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmpResult)

        Return ret

    End Function
    ''************************************************************************************
    ''' <summary>
    ''' TrackInfo一覧変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元TrackInfoCollectionオブジェクト一覧</param>
    ''' <param name="destList">変換後TrackInfoオブジェクト一覧</param>
    ''' <param name="intStartIndex">設定を始める位置</param>
    ''' <returns>設定終了された位置</returns>
    ''' <history>v2.000  2014.02.28  合併
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                     ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' The first hop uses CreateCollection rather than a move. Only the V23toV20 MoveCollection
        ' writes into destList, starting at intStartIndex.
        Dim tmpResult As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        ' That call's end position is returned unchanged. Because destList is ByRef, any
        ' collection assigned to it along this path is what the caller holds afterward.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmpResult, destList, intStartIndex)

    End Function

    ''************************************************************************************
    ''' <summary>
    ''' TrackInfoオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">TrackInfoオブジェクト</param>
    ''' <returns>TrackInfoオブジェクト</returns>
    ''' <history>v2.000  2014.02.28  合併
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As CTrackInfo) As CTrackInfo

        ' Passing Nothing as the intermediate target means the DataObjectV23 track is always
        ' whatever the first hop returns.
        Dim tmpResult As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        ' dest is ByVal. If the V23toV20 step returns an object other than dest, the caller sees
        ' it only through the returned CTrackInfo.
        Dim ret As CTrackInfo = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmpResult, dest)

        Return ret
    End Function
#End Region

#Region "TrackInfo.trackSetting"
    ''************************************************************************************
    ''' <summary>
    ''' TrackSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">TrackSettingオブジェクト</param>
    ''' <returns>TrackSettingオブジェクト</returns>
    ''' <history>v2.000  2014.02.28  合併
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function ConvertTrackSetting(ByVal source As  _
          psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
          ByRef dest As CTrackSetting) As CTrackSetting

        Dim tmpSource As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = source
        ' The intermediate starts as Nothing and is replaced by the V30toV23 result, so no earlier
        ' DataObjectV23 setting is reused.
        Dim tmpDest As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' The caller's dest is not involved in this hop. It is passed ByRef to the V23toV20 step
        ' next, so a replacement made there reaches the caller's variable.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpDest, dest)
    End Function
#End Region

#Region "TrackInfo.typeCounter"
    ''************************************************************************************
    ''' <summary>
    ''' TypeCounterオブジェクトの変換
    ''' </summary>
    ''' <param name="source">TypeCounter変換元オブジェクト</param>
    ''' <param name="dest">TypeCounter変換先オブジェクト</param>
    ''' <returns>TypeCounter変換先オブジェクト</returns>
    ''' <history>v2.000  2014.02.28  合併
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function ConvertTypeCounter(ByVal source As  _
            psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As CTypeCounter) As CTypeCounter

        Dim tmpSource As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
        ' Type counters take the same path: first a fresh DataObjectV23 intermediate, and only
        ' then the caller's dest.
        Dim tmpDest As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' Only this V30toV23 result, not the original source, is handed to the V23toV20 counter
        ' conversion that follows.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmpSource, tmpDest)

        'v2.0、v2.1、v2.2用TypeCounter 変換
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpDest, dest)
    End Function
#End Region
#Region "TrackInfo.sizeCounter"
    ''************************************************************************************
    ''' <summary>
    ''' SizeCounterオブジェクト変換
    ''' </summary>
    ''' <param name="source">SizeCounterオブジェクト</param>
    ''' <param name="dest">SizeCounterオブジェクト</param>
    ''' <returns>SizeCounterオブジェクト</returns>
    ''' <history>v2.000  2014.02.28  合併
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function ConvertSizeCounter(ByVal source As  _
          psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
          ByRef dest As CSizeCounter) As CSizeCounter

        Dim tmpSource As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
        ' The size counter also begins with an empty DataObjectV23 intermediate, so each call
        ' converts from the given source alone.
        Dim tmpDest As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' dest, being ByRef, is first touched by the V23toV20 step after this call. If that step
        ' assigns a new counter, the caller's variable changes too.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpDest, dest)
    End Function
#End Region

End Class
End Namespace
