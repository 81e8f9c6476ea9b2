' Converts CyberOffice track information from V34 to V23: whole collections, single items, track
' settings, and type and size counters. Each method makes the same two hops. The V34toV30
' converter produces an intermediate V30 object, which the V30toV23 converter turns into the
' result. The intermediate is local to each call, so any change in how fields map belongs in one
' of the two hop converters rather than here.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version30 = DRADEVIO.bt.psa.v3
Imports Version23 = DRADEVIO.bt.psa.v2

Namespace V34toV23.UserAuth
''' <summary>
''' CyberOffice用のTrackinfoクラスをV34からV23に変換する
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                    ) As Version23.DataObjectV23.Device.UserAuth.CTrackInfoCollection


        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        v30 = V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
        CreateCollection = V30toV23.UserAuth.CTrack.CreateCollection(v30)
    End Function

    ''' <summary>
    ''' The complete V30 collection is built first. The V30-to-V23 step then places its items into
    ''' destList starting at intStartIndex, and its Integer result is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As Version23.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer

        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        v30 = V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
        MoveCollection = V30toV23.UserAuth.CTrack.MoveCollection(v30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is taken by value here, so if the second hop creates a new object, the caller gets it
    ''' only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As Version23.DataObjectV23.Device.UserAuth.CTrackInfo _
                                     ) As Version23.DataObjectV23.Device.UserAuth.CTrackInfo

        ' The first hop always receives Nothing as its target, so it has no existing V30 item to
        ' write into.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CTrackInfo = V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ConvertItem = V30toV23.UserAuth.CTrack.ConvertItem(v30, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As Version23.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                                           ) As Version23.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' dest, received ByRef, is handed on to the second hop, which alone decides what ends up
        ' in it.
        v30 = V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        ConvertTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30, dest)
    End Function

    ''' 2010/04/30 Add Start - User Type Counter Information
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                        ByRef dest As Version23.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                       ) As Version23.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Only the V23 counter passed in as dest is shared with the caller; the V30 counter made
        ' here is dropped after the call.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        ConvertTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30, dest)
    End Function

    'SizeCounter
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As Version23.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                      ) As Version23.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters follow the same path as type counters: a fresh V30 step, then the caller's
        ' dest is given to the V23 step.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        ConvertSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30, dest)
    End Function
    ''' 2010/04/30 Add End
End Class
End Namespace
