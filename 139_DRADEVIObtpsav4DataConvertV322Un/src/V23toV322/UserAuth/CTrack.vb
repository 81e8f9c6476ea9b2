' Converts login-user (track) data from the V23 object model to the V322 model through the V40
' model. Each method first runs the V23-to-V40 track converter on its input, then passes the V40
' result to the matching V40-to-V322 method and returns what it gives back. Lists, single users,
' login settings and the type and size counters each follow this pattern, and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Namespace V23toV322.UserAuth

''' <summary>
''' ログインユーザー
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' ログインユーザー（リスト）
    ''' </summary>
    ''' <param name="sourceList">commonAPIオブジェクト</param>
    ''' <returns>Track user</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' The full V23 list is converted to one V40 collection before the V322 collection is built
        ' from it.
        Dim _TrackCollection As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        ' V23オブジェクト → V40オブジェクト
        _TrackCollection = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CTrack.CreateCollection(_TrackCollection)
    End Function

    ''' <summary>
    ''' ログインユーザー（リスト）
    ''' </summary>
    ''' <param name="sourceList">commonAPIオブジェクト</param>
    ''' <returns>Track user</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                    ByRef destList As CTrackInfoCollection, _
                                    ByVal intStartIndex As Integer) As Integer
        ' Moving also starts with a complete V40 CreateCollection. Only the V322 MoveCollection
        ' writes into destList from intStartIndex, and its integer result is returned unchanged.
        Dim _TrackCollection As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        ' V23オブジェクト → V40オブジェクト
        _TrackCollection = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CTrack.MoveCollection(_TrackCollection, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ログインユーザー
    ''' </summary>
    ''' <param name="source">commonAPIオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As CTrackInfo) As CTrackInfo
        ' Here dest is ByVal, unlike the ByRef dest in the other methods, so the caller's variable
        ' cannot be rebound. The returned object is the result to use.
        Dim _TrackInfo As v4.DataObjectV40.Device.UserAuth.CTrackInfo
        ' V23オブジェクト → V40オブジェクト
        _TrackInfo = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CTrack.ConvertItem(_TrackInfo, dest)
    End Function

    ''' <summary>
    ''' ログイン設定
    ''' </summary>
    ''' <param name="source">commonAPIオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As CTrackSetting) As CTrackSetting
        ' Login settings get no V40 destination; dest is only handed to the V322 step.
        Dim _TrackSetting As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        ' V23オブジェクト → V40オブジェクト
        _TrackSetting = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CTrack.ConvertTrackSetting(_TrackSetting, dest)
    End Function

    ''' <summary>
    ''' 部門別のカウンター情報
    ''' </summary>
    ''' <param name="source">commonAPIオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter
        ' Type counters are converted through the track converters in both stages, with Nothing as
        ' the V40 destination.
        Dim _TypeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        ' V23オブジェクト → V40オブジェクト
        _TypeCounter = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CTrack.ConvertTypeCounter(_TypeCounter, dest)
    End Function

    ''' <summary>
    ''' ScanSend部門管理設定
    ''' </summary>
    ''' <param name="source">commonAPIオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter
        ' Size counters follow the same path; whatever the V322 step returns is passed back to the
        ' caller.
        Dim _SizeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        ' V23オブジェクト → V40オブジェクト
        _SizeCounter = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CTrack.ConvertSizeCounter(_SizeCounter, dest)
    End Function


End Class
End Namespace
