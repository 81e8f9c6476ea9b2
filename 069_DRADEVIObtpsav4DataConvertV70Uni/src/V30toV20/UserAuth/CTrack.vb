Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' Tracking accounts are converted in two hops, v3.0 to v2.3 and v2.3 to v2.0. The first hop
    ''' always receives Nothing as destination, so caller objects are touched only by the second.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' v3.0 TrackInfo List create to v2.0 TrackInfo List
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' v3.0 List convert and move destination List to v2.0 
        ''' recovers earlier Track settings.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The source list is fully converted to a new v2.3 collection before any item is
            ' moved, so a failure in that hop leaves destList unchanged. The Integer result comes
            ' from the second hop as is.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' v3.0 Track object convert to v2.0
        ''' recovers earlier Track settings.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, while the setting and counter methods take it ByRef. A
            ' replacement object made by the second hop is therefore seen by the caller only in
            ' the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 TrackSetting object convert to v2.0
        ''' recovers earlier Track settings.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 TypeCounter object convert to v2.0
        ''' recovers earlier Track settings.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 SizeCounter object convert to v2.0
        ''' recovers earlier Track settings.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function


    End Class

End Namespace
