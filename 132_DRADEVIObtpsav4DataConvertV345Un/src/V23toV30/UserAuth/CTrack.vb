Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV30.UserAuth


    ''' <summary>
    ''' ConverterV30 "V2.3-V3.0 User Authentication Setting"
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' [Static Method] Create Collection
        ''' </summary>
        ''' <param name="sourceList">Source List</param>
        ''' <returns>Destination List</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
                                                As DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' This creates a new V3.0 track collection from the V2.3 one. Element conversion rules
            ' are entirely in the V3.0 converter.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function


        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="sourceList">Old List</param>
        ''' <param name="destList">New List</param>
        ''' <returns>Last Move Index</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.CTrackInfoCollection"
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) _
                                              As Integer

            ' destList is ByRef, and intStartIndex is forwarded as given. The returned index comes
            ' straight from the V3.0 converter, so its meaning is defined there and not here.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' [Static Method] Converter "Convert Item"
        ''' </summary>
        ''' <param name="source">Old Unity</param>
        ''' <returns>New Unity</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.CTrackInfo"
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) _
                                           As DataObjectV30.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike the ByRef parameters elsewhere in this class. A
            ' replacement object created downstream does not reach the caller's variable, so the
            ' return value is what counts.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Old Unity</param>
        ''' <returns>New Unity</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CTrackSetting"
        ''' </remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' This passes the tracking parameters through to the V3.0 converter. Nothing is
            ' checked or defaulted at this level.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Old Unity  CTypeCount</param>
        ''' <returns>New Unity  CTypeCount</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CTypeCount"
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' CUser exposes a method with the same name and types that forwards to a different
            ' V3.0 class. Counter mapping changes may need checking in both.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Old Unity  CSizeCount</param>
        ''' <returns>New Unity  CSizeCount</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CSizeCount"
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter is handled the same way as the type counter, through CTrack's own
            ' V3.0 method.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
