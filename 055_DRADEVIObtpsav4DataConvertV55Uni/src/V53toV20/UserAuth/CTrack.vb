' Converts V53 track data (the track-info collection, single track entries, the track setting and
' its type and size counters) to the V20 types by chaining the V55 library's V53 to V30 and V30 to
' V23 converters with the V23 to V20 converter. All methods are shared and keep no state, and each
' intermediate object exists only within one call. CreateCollection and MoveCollection both build
' the full V23 collection first and differ only in the last hop, where MoveCollection hands the
' caller's destination list and start index to the V23toV20 MoveCollection.
Namespace V53toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Theo Admin TrackCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim d1 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(d1)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(d2)
        End Function
        ''' <summary>
        ''' Theo Admin TrackCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            Dim d1 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            ' The whole source list is converted to V23 before intStartIndex is used; destList and
            ' the start index are seen only by the final stage, and the Integer returned comes
            ' straight from it.
            d1 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(d1, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Theo Admin TrackCollection
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo _
                                           ) As v2.DataObject.Device.UserAuth.CTrackInfo
            Dim t1 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            ' Both inner stages are given Nothing as their destination, so the V30 and V23 track
            ' entries come only from what those calls return; only the last hop receives the
            ' caller's dest.
            t1 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal here, so if the V23toV20 stage makes a new object the caller sees it
            ' only through the return value, not through its own variable.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(t1, dest)
        End Function

        ''' <summary>
        ''' Theo Admin TrackSetting
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim s As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(s, d1)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(d1, d2)
            ' dest is ByRef and passed through unchanged; nothing in this method creates it when
            ' it is Nothing, unlike the weekly-timer converters.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(d2, dest)
        End Function

        ''' <summary>
        ''' Theo Admin TrackSetting
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim s As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The type counter goes through the same three hops as the track setting; the V53 to
            ' V30 stage used here is the CTrack converter, not the CUser member of the same name.
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(s, d1)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(d1, d2)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(d2, dest)
        End Function
        ''' <summary>
        ''' Theo Admin TrackSetting
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim s As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Same chain for the size counter, again using the CTrack member of each stage.
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(s, d1)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(d1, d2)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(d2, dest)
        End Function
    End Class
End Namespace
