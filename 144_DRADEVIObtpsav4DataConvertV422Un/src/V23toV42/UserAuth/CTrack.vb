' Converts tracking data from the v2.3 object model to v4.2: the track info collection, single
' track entries, track settings and the type and size counters. Each method forwards to the
' same-named method of the v4 class V23toV42.UserAuth.CTrack and returns its result unchanged. No
' state is kept; CreateCollection builds a new collection, while MoveCollection copies into a
' caller's collection starting at a given index.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV42.UserAuth

Public Class CTrack

#Region "CreateCollection"
    ''' <summary>
    ''' The new collection is whatever the delegated converter builds from sourceList.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
        Dim result As v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection = Nothing
        result = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CTrack.CreateCollection(sourceList)

        Return result
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' Returns the end position reported by the delegated converter after copying into destList
    ''' from intStartIndex.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intEndIndex As Integer = 0
        '既存の部品を使ってコレクションを作成
        intEndIndex = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        Return intEndIndex
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Unlike the other converters, dest is ByVal here, so the assignment below changes only the
    ''' local copy; callers must use the return value to get the converted item.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v4.DataObjectV42.Device.UserAuth.CTrackInfo) As v4.DataObjectV42.Device.UserAuth.CTrackInfo
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CTrack.ConvertItem(source, dest)

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' dest is ByRef, so the caller's variable receives the converted track setting as well as the
    ''' return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        Return dest
    End Function
#End Region

End Class

End Namespace
