' Converts user-authentication track data from the DataObjectV23 model to the DataObjectV65 model
' in two hops. Each public method first runs the matching V23toV30 CTrack converter, then passes
' that DataObjectV30 result to the matching V30toV65 CTrack converter. No field is mapped here, so
' any change in how values are converted belongs in one of those two stages. The DataObjectV30
' objects exist only as locals inside a single call and are never kept. The methods therefore
' share no state and can be called in any order.
Namespace V23toV65.UserAuth
''' <summary>
''' Every member is Shared and the class has no fields, so nothing needs to be constructed or
''' initialised before a call.
''' </summary>
Public Class CTrack
#Region "TrackInfo"

    ''************************************************************************************
    ''' <summary>
    ''' TrackInfo変換
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト一覧</param>
    ''' <returns>変換後オブジェクト一覧</returns>
    ''************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection

        ' The first hop builds a complete DataObjectV30 collection from the whole source list.
        ' That collection is only an intermediate and is not referenced once the second hop has
        ' used it.
        Dim tmpResult As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' This method adds no checks of its own, so an empty or Nothing source list behaves
        ' however the two called stages make it behave, and their result is returned as is.
        Dim ret As v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.CreateCollection(tmpResult)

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
    ''************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                     ByRef destList As v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' The first hop uses CreateCollection rather than a move, so the whole source list becomes
        ' a fresh DataObjectV30 collection. Only the second hop writes into the caller's destList,
        ' starting at intStartIndex.
        Dim tmpResult As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' The returned position comes straight from the V30toV65 MoveCollection. Because destList
        ' is ByRef, any collection assigned to it along this path is the one the caller holds
        ' afterward.
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.MoveCollection(tmpResult, destList, intStartIndex)

    End Function

    ''************************************************************************************
    ''' <summary>
    ''' TrackInfoオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">TrackInfoオブジェクト</param>
    ''' <param name="dest">TrackInfoオブジェクト</param>
    ''' <returns>TrackInfoオブジェクト</returns>
    ''************************************************************************************
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v4.DataObjectV65.Device.UserAuth.CTrackInfo) As v4.DataObjectV65.Device.UserAuth.CTrackInfo

        ' Nothing is passed as the intermediate target, so the DataObjectV30 track is whatever the
        ' V23toV30 ConvertItem returns. Nothing from an earlier call carries over.
        Dim tmpResult As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ' Only this second hop sees the caller's dest. Since dest is ByVal here, an object
        ' returned by the V30toV65 stage that differs from dest is visible to the caller only
        ' through the return value.
        Dim ret As v4.DataObjectV65.Device.UserAuth.CTrackInfo = v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertItem(tmpResult, dest)

        Return ret
    End Function
#End Region

#Region "TrackInfo.trackSetting"
    ''************************************************************************************
    ''' <summary>
    ''' TrackSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">TrackSettingオブジェクト</param>
    ''' <param name="dest">TrackSettingオブジェクト</param>
    ''' <returns>TrackSettingオブジェクト</returns>
    ''************************************************************************************
    Public Shared Function ConvertTrackSetting(ByVal source As  _
          psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
          ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

        ' The source object is handed to the first hop unchanged. The caller's dest plays no part
        ' until the DataObjectV30 intermediate exists.
        Dim tmpSource As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
        ' The intermediate starts as Nothing and is overwritten by the V23toV30 result, so no
        ' earlier DataObjectV30 setting is reused.
        Dim tmpDest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' After this hop, dest is passed ByRef to the V30toV65 stage. If that stage assigns a new
        ' setting object to it, the caller's variable is updated as well as receiving the object
        ' as the return value.
        tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertTrackSetting(tmpDest, dest)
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
    ''************************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As  _
            psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        Dim tmpSource As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        ' The type counter follows the same two-hop order as the track setting: a fresh
        ' DataObjectV30 counter first, then the caller's dest.
        Dim tmpDest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The V23toV30 result replaces the Nothing placeholder. Only that result, not the original
        ' source, reaches the V30toV65 step.
        tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertTypeCounter(tmpDest, dest)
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
    ''************************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As  _
          psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
          ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

        Dim tmpSource As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        ' The size counter also starts with an empty DataObjectV30 intermediate, so each call
        ' converts from the given source alone.
        Dim tmpDest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' dest, being ByRef, is first touched by the V30toV65 step that follows this call. A
        ' replacement object made there reaches the caller's variable.
        tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertSizeCounter(tmpDest, dest)
    End Function
#End Region

End Class
End Namespace
