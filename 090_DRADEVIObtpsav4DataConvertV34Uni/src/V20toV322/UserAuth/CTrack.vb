' Converts user-authentication tracking data from v2.0 to v3.22: the track-info items and
' collections, plus the track setting, type counter and size counter parameters. Each method goes
' v2.0 to v2.3, then v2.3 to v4.0, then v4.0 down to v3.22, so every call builds two intermediate
' objects. Only the last step sees the caller's target or start index, and the v2.3 and v4.0
' intermediates stay in locals. The methods are shared and stateless, so calls need no order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV40.UserAuth

Namespace V20toV322.UserAuth
    Public Class CTrack
#Region "Device"

        ''' <summary>
        ''' ConvertCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection

            ' The v4.0 collection is the bridge: the v2.3 list is first lifted to v4.0 and then
            ' brought back to v3.22, the format this namespace returns.
            Dim cTrackConvertB1 As [DataObjectV40].Device.UserAuth.CTrackInfoCollection
            cTrackConvertB1 = V23toV40.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Dim trackList As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            trackList = V40toV322.UserAuth.CTrack.CreateCollection(cTrackConvertB1)
            Return trackList

        End Function

        ''' <summary>
        ''' ConvertCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim trackList As [DataObjectV23].Device.UserAuth.CTrackInfoCollection
            ' Each intermediate list is held in its own local so the final move receives a
            ' complete v4.0 list; intStartIndex reaches only that last step.
            trackList = V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Dim cTrackConvertB As [DataObjectV40].Device.UserAuth.CTrackInfoCollection
            cTrackConvertB = V23toV40.UserAuth.CTrack.CreateCollection(trackList)
            ' The returned integer is whatever the v4.0-to-v3.22 move reports, passed back
            ' unchanged.
            MoveCollection = V40toV322.UserAuth.CTrack.MoveCollection(cTrackConvertB, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, _
                                         ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike in the parameter methods, so if the final step reassigns
            ' it the caller's variable still refers to what was passed in; the caller must use the
            ' return value.
            Dim trackInfoV40 As [DataObjectV40].Device.UserAuth.CTrackInfo
            Dim trackInfoV23 As [DataObjectV23].Device.UserAuth.CTrackInfo
            ' Setting the v2.3 target to Nothing means the first step has no object of its own to
            ' fill, and what it returns is what flows on to v4.0.
            trackInfoV23 = Nothing
            trackInfoV40 = V23toV40.UserAuth.CTrack.ConvertItem(V20toV23.UserAuth.CTrack.ConvertItem(source, trackInfoV23), Nothing)
            ConvertItem = V40toV322.UserAuth.CTrack.ConvertItem(trackInfoV40, dest)
        End Function

#End Region

#Region "Parameters"

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                         ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            ' Same chain as ConvertItem, but dest is ByRef and is handed only to the v4.0-to-v3.22
            ' step.
            Dim settingV40 As [DataObjectV40].Device.UserAuth.Parameter.CTrackSetting
            Dim settingV23 As [DataObjectV23].Device.UserAuth.Parameter.CTrackSetting
            settingV23 = Nothing
            settingV40 = V23toV40.UserAuth.CTrack.ConvertTrackSetting(V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, settingV23), Nothing)
            ConvertTrackSetting = V40toV322.UserAuth.CTrack.ConvertTrackSetting(settingV40, dest)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                         ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' Counters are converted with the CTrack converters of each step, not the CUser ones,
            ' even though the parameter types share names.
            Dim counterV40 As [DataObjectV40].Device.UserAuth.Parameter.CTypeCounter
            Dim counterV23 As [DataObjectV23].Device.UserAuth.Parameter.CTypeCounter
            counterV23 = Nothing
            counterV40 = V23toV40.UserAuth.CTrack.ConvertTypeCounter(V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, counterV23), Nothing)
            ConvertTypeCounter = V40toV322.UserAuth.CTrack.ConvertTypeCounter(counterV40, dest)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                         ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters take the same route, with Nothing as the v2.3 target and dest kept for
            ' the final step.
            Dim counterV40 As [DataObjectV40].Device.UserAuth.Parameter.CSizeCounter
            Dim counterV23 As [DataObjectV23].Device.UserAuth.Parameter.CSizeCounter
            counterV23 = Nothing
            counterV40 = V23toV40.UserAuth.CTrack.ConvertSizeCounter(V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, counterV23), Nothing)
            ConvertSizeCounter = V40toV322.UserAuth.CTrack.ConvertSizeCounter(counterV40, dest)
        End Function

#End Region

    End Class
End Namespace
