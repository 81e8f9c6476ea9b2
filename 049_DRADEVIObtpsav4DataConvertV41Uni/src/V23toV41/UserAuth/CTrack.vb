' Converts track records and their parameters (track setting, type counter, size counter) from V23
' to V41. Every Shared method passes its source to the V23toV30 converter in v3.DataConvertV30,
' with Nothing as destination. It then feeds the V30 result to the matching V30toV41 converter in
' this assembly. The V30 object is never kept, and the collection methods differ from the item
' methods only in which second-stage call they make.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V23toV41.UserAuth
Public Class CTrack

#Region "変換処理"
    ''' <summary>
    ''' A new V41 collection is built; the caller supplies no destination, so nothing existing is
    ''' reused.
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

        Dim temp As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Dim result As v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.CreateCollection(temp)
        Return result

    End Function

    ''' <summary>
    ''' The whole source list is converted to V30 before the start index matters. destList and
    ''' intStartIndex go only to the V30toV41 MoveCollection, whose Integer result is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim workCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.MoveCollection(workCollection, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so the caller's variable is never reassigned. The unqualified CTrackInfo
    ''' return type resolves through the Imports at the top to the V41 type.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) As CTrackInfo

        Dim workTrackInfo As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

        Dim TrackInfo As v4.DataObjectV41.Device.UserAuth.CTrackInfo

        TrackInfo = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertItem(workTrackInfo, dest)

        Return TrackInfo

    End Function
#End Region

#Region "Parameter"

    ''' <summary>
    ''' The track setting follows the same path; the caller's dest reaches the V41 stage only, and
    ''' the returned object is the result to use.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

        Dim worktrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

        Dim trackSetting As v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertTrackSetting(worktrackSetting, dest)

        Return trackSetting

    End Function

    ''' <summary>
    ''' Type and size counters use the same two calls, each taking its V30 intermediate from the
    ''' CTrack converter of the V23toV30 layer.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        Dim work As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

        Dim result As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertTypeCounter(work, dest)

        Return result

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        Dim work As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

        Dim result As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertSizeCounter(work, dest)

        Return result

    End Function
#End Region

End Class
End Namespace
