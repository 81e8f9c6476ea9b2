' Converts user-authentication track data from the v2.3 object model to the v5.3 model in two
' hops. Each public method first hands its input to the matching V23toV30 CTrack converter. It
' then feeds that v3.0 result into the matching V30toV53 CTrack converter and returns what the
' second hop returns. Nothing is kept between calls, and the v3.0 objects exist only inside each
' call.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V23toV53.UserAuth


    Public Class CTrack

#Region "Move Function"

        ''' <summary>
        ''' Builds a fresh v5.3 collection; the v3.0 collection built from sourceList is only an
        ''' intermediate and is never handed back to the caller.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
                               As DataObjectV53.Device.UserAuth.CTrackInfoCollection

            Dim v53TrackList As V53.Device.UserAuth.CTrackInfoCollection
            Dim v30TrackList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            v53TrackList = V30toV53.UserAuth.CTrack.CreateCollection(v30TrackList)
            Return v53TrackList


        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this places the converted items into the caller's destList
        ''' starting at intStartIndex. Its Integer result is whatever the V30toV53 MoveCollection
        ''' returns, passed through unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim v30TrackList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim intRemaining As Integer
            v30TrackList = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            intRemaining = V30toV53.UserAuth.CTrack.MoveCollection(v30TrackList, destList, intStartIndex)

            Return intRemaining

        End Function

        ''' <summary>
        ''' dest is ByVal, so assigning the converted object to it changes nothing for the caller;
        ''' callers must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As V53.Device.UserAuth.CTrackInfo) _
                                    As V53.Device.UserAuth.CTrackInfo

            Dim v30TrackSource As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Passing Nothing as the v3.0 destination leaves the V23toV30 converter to supply the
            ' intermediate object.
            v30TrackSource = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            dest = V30toV53.UserAuth.CTrack.ConvertItem(v30TrackSource, dest)
            Return dest
        End Function

        ''' <summary>
        ''' The v2.3 setting first becomes a v3.0 setting with no preset destination, then a v5.3
        ''' setting; the caller's dest is forwarded only to the second hop and is never read here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As V53.Device.UserAuth.Parameter.CTrackSetting) _
                                               As V53.Device.UserAuth.Parameter.CTrackSetting


            Dim v23TrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim v30TrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim v30TrackDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The local only carries source under its v2.3 type into the first hop; nothing is
            ' converted at this step.
            v23TrackSetting = source

            v30TrackSetting = V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23TrackSetting, v30TrackDest)


            Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(v30TrackSetting, dest)
        End Function


        ''' <summary>
        ''' Same two-hop pattern as ConvertTrackSetting, for the type counter; the v3.0 stage always
        ''' starts from a Nothing destination.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As V53.Device.UserAuth.Parameter.CTypeCounter


            Dim v23TypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim v30TypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim v30TypeCounterDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            v23TypeCounter = source

            v30TypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23TypeCounter, v30TypeCounterDest)


            Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(v30TypeCounter, dest)
        End Function


        ''' <summary>
        ''' Same two-hop pattern for the size counter. It calls CTrack's converters, not CUser's,
        ''' even though CUser has methods of the same shape.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As V53.Device.UserAuth.Parameter.CSizeCounter


            Dim v23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim v30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim v30SizeCounterDest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            v23SizeCounter = source

            v30SizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23SizeCounter, v30SizeCounterDest)


            Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(v30SizeCounter, dest)
        End Function


#End Region

    End Class

End Namespace
