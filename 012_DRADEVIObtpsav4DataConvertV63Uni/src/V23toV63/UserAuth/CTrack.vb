' Converts user-authentication track data from the V23 object model to the V63 one by chaining two
' existing converters. Each public method first passes the V23 source through the V23-to-V30
' converter in the v3 library. It then hands that intermediate V30 object to the V30-to-V63
' converter in this assembly and returns its result. No state is kept between calls, so the
' methods can be called in any order. The first stage is always given Nothing as its destination,
' so the intermediate object is whatever that stage returns and never reaches the caller.
Imports v23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v63UserAuth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V23toV63.UserAuth
Public Class CTrack

    ''' <summary>
    ''' The whole V23 list becomes a new V30 collection, which the second stage then turns into the
    ''' returned V63 collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v23UserAuth.CTrackInfoCollection) As v63UserAuth.CTrackInfoCollection
        Dim v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return UnityToUnity.V30toV63.UserAuth.CTrack.CreateCollection(v30List)
    End Function

    ''' <summary>
    ''' The intermediate V30 collection is built fresh with CreateCollection rather than moved, so
    ''' intStartIndex applies only to destList, and the returned Integer is exactly what the
    ''' V30-to-V63 MoveCollection reports.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v23UserAuth.CTrackInfoCollection, _
                            ByRef destList As v63UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer

        Dim v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return UnityToUnity.V30toV63.UserAuth.CTrack.MoveCollection(v30List, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so only the returned object reflects any replacement made by the second
    ''' stage, not the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v23UserAuth.CTrackInfo, _
                                        ByVal dest As v63UserAuth.CTrackInfo) _
                        As v63UserAuth.CTrackInfo

        Dim v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CTrack.ConvertItem(v30Item, dest)
    End Function

    ''' <summary>
    ''' dest is ByRef and is handed straight to the second stage, so whatever that stage assigns to
    ''' it reaches the caller; the V23-to-V30 stage never sees dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v23UserAuth.Parameter.CTrackSetting _
                                             , ByRef dest As v63UserAuth.Parameter.CTrackSetting) _
                                           As v63UserAuth.Parameter.CTrackSetting

        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CTrack.ConvertTrackSetting(v30Item, dest)
    End Function

    ''' <summary>
    ''' Type counters take the same two-stage path as track settings, with dest again reaching only
    ''' the V30-to-V63 step.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v23UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As v63UserAuth.Parameter.CTypeCounter) _
                                           As v63UserAuth.Parameter.CTypeCounter

        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CTrack.ConvertTypeCounter(v30Item, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v23UserAuth.Parameter.CSizeCounter _
                                            , ByRef dest As v63UserAuth.Parameter.CSizeCounter) As v63UserAuth.Parameter.CSizeCounter

        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CTrack.ConvertSizeCounter(v30Item, dest)

    End Function


End Class
End Namespace
