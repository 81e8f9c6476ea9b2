' Converts access-tracking data from V5.3 to V2.3: whole collections, single entries, track
' settings, and type and size counters. Each value goes through the V5.3-to-V3.0 converter, and
' the V3.0 result is then passed to the matching V3.0-to-V2.3 converter. No state is kept between
' calls. Each method builds its own intermediate V3.0 value, which the caller never sees.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports Conv53to30 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV30.UserAuth
Imports Conv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V53toV23.UserAuth
    '=============================================================================
    ' Class    : UserAuth.CTrack
    ' Purpose  : Convert from Track V5_3 to Track V2_3 via V3_0
    '=============================================================================
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As V53.CTrackInfoCollection) As V23.CTrackInfoCollection
            Dim oTemp As V30.CTrackInfoCollection = Conv53to30.CTrack.CreateCollection(sourceList)
            Return Conv30to23.CTrack.CreateCollection(oTemp)
        End Function

        ''' <summary>
        ''' The whole source list is first turned into a new V3.0 collection with CreateCollection
        ''' rather than being moved. Only the second stage moves entries into destList, starting at
        ''' intStartIndex. Its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V53.CTrackInfoCollection, _
                                              ByRef destList As V23.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim oTemp As V30.CTrackInfoCollection = Conv53to30.CTrack.CreateCollection(sourceList)
            Return Conv30to23.CTrack.MoveCollection(oTemp, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the other item methods. The first stage gets Nothing as
        ''' its destination, so only the V2.3 step receives the object the caller supplied.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V53.CTrackInfo, ByVal dest As V23.CTrackInfo) As V23.CTrackInfo
            Dim oTemp As V30.CTrackInfo = Conv53to30.CTrack.ConvertItem(source, Nothing)
            Return Conv30to23.CTrack.ConvertItem(oTemp, dest)
        End Function

        ''' <summary>
        ''' The intermediate V3.0 setting starts as Nothing and stays local. The type and size
        ''' counter conversions below repeat this two-stage pattern.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V53.Parameter.CTrackSetting, _
                                                   ByRef dest As V23.Parameter.CTrackSetting) As V23.Parameter.CTrackSetting
            Dim oTemp As V30.Parameter.CTrackSetting
            Dim oDest30 As V30.Parameter.CTrackSetting = Nothing
            oTemp = Conv53to30.CTrack.ConvertTrackSetting(source, oDest30)
            Return Conv30to23.CTrack.ConvertTrackSetting(oTemp, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V53.Parameter.CTypeCounter, _
                                                  ByRef dest As V23.Parameter.CTypeCounter) As V23.Parameter.CTypeCounter
            Dim oTemp As V30.Parameter.CTypeCounter
            Dim oDest30 As V30.Parameter.CTypeCounter = Nothing
            oTemp = Conv53to30.CTrack.ConvertTypeCounter(source, oDest30)
            Return Conv30to23.CTrack.ConvertTypeCounter(oTemp, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V53.Parameter.CSizeCounter, _
                                                  ByRef dest As V23.Parameter.CSizeCounter) As V23.Parameter.CSizeCounter
            Dim oTemp As V30.Parameter.CSizeCounter
            Dim oDest30 As V30.Parameter.CSizeCounter = Nothing
            oTemp = Conv53to30.CTrack.ConvertSizeCounter(source, oDest30)
            Return Conv30to23.CTrack.ConvertSizeCounter(oTemp, dest)
        End Function
    End Class
End Namespace
