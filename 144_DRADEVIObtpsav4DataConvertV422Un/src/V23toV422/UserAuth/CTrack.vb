' Converts tracking data from the v2.3 object model to v4.22 in two stages: each call first turns
' the v2.3 input into v3.0 objects with the V23toV30 converter, then passes that result to the
' V30toV422 converter, whose output is returned. The v3.0 objects live only inside each call and
' are not kept, so no state is shared between methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30



Namespace V23toV422.UserAuth
Public Class CTrack

#Region "CreateCollection"
    ''' <summary>
    ''' The intermediate v3.0 collection built from sourceList is handed straight to the v4.22
    ''' stage, which produces the returned collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection
        Dim result As v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection = Nothing
        '既存の部品を使ってコレクションを作成
        result = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))

        Return result
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' A full v3.0 collection is created first and then copied into destList from intStartIndex;
    ''' the end position from the v4.22 stage is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intEndIndex As Integer = 0

        '既存の部品を使ってコレクションを作成
        intEndIndex = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        Return intEndIndex
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Nothing is given as the v3.0 destination, so the first stage gets no existing object to
    ''' fill; dest is ByVal, so only the return value carries the v4.22 item back to the caller.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo,
                                       ByVal dest As v4.DataObjectV422.Device.UserAuth.CTrackInfo) As v4.DataObjectV422.Device.UserAuth.CTrackInfo
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' Same two-stage path for track settings; dest is ByRef, so the caller's variable is updated
    ''' to the returned object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting,
                                                ByRef dest As v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' Type counters follow the same v2.3 to v3.0 to v4.22 path, with Nothing as the intermediate
    ''' target.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter,
                                               ByRef dest As v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' Size counters go through the same two stages, and the caller's dest is replaced by the
    ''' returned object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter,
                                               ByRef dest As v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        Return dest
    End Function
#End Region

End Class

End Namespace
