' Converts tracking data from the v2 objects to V64: track-info collections, single track-info
' items, track settings, and type and size counters. Every method runs its input through the
' V20toV23, V23toV30 and V30toV64 converters of the matching CTrack classes, feeding each stage
' the previous stage's return value. Intermediate results live only inside each call. The caller's
' destination object, or destination list for MoveCollection, is handed only to the final stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV64.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV64.Device.UserAuth.CTrackInfoCollection
            ' The calls run inside out: the v2 collection is turned into a V23 collection, then a
            ' V30 collection, and that V30 collection is converted to V64.
            Dim source_V30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.CreateCollection(source_V30)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection _
                                               , ByRef destList As DataObjectV64.Device.UserAuth.CTrackInfoCollection _
                                               , ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first converted to a new V30 collection through
            ' CreateCollection, not moved; only the final stage works on destList.
            Dim Source_V30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' intStartIndex and destList go only to the V30toV64 MoveCollection, and its Integer
            ' result is returned unchanged.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.MoveCollection(Source_V30, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Unlike the other single-item methods here, dest is ByVal, so if the final stage replaces
        ''' it the caller's variable is not updated; callers must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV64.Device.UserAuth.CTrackInfo) As DataObjectV64.Device.UserAuth.CTrackInfo
            ' Both intermediate stages are given Nothing as their destination, so the chain relies
            ' only on their return values.
            Dim source_V30 As DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertItem(source_V30, dest)
        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
            Dim _Source As DataObject.Device.UserAuth.Parameter.CTrackSetting = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' This is the same hand-off as the other settings: the ByRef _Destv23 slot is not read
            ' again, and the returned V23 object drives the next stage.
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(_dest, _temp)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertTrackSetting(_DestV30, dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            Dim _Source As DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Uses the CTrack converters of each version; the type-counter conversion in CUser
            ' goes through that class's own converters instead.
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(_dest, _temp)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertTypeCounter(_DestV30, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            Dim _Source As DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(_dest, _temp)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertSizeCounter(_DestV30, dest)
        End Function
    End Class
End Namespace
