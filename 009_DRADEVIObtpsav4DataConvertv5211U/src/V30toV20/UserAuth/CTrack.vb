' Converts version 3.0 track information (track info lists and items, track settings, and type and
' size counters) to version 2.0. Every method goes through an intermediate version 2.3 object.
' V30toV23 produces it with Nothing as the destination wherever it takes one. V23toV20 turns it
' into the result and receives the caller's dest or destList where the method has one. No field
' mapping happens here, so mapping changes belong in those two converters.
Namespace V30toV20.UserAuth
    Public Class CTrack
        '  Create Track Info List
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' The whole sourceList becomes a version 2.3 collection first. destList and intStartIndex
        ''' go only to the V23toV20 MoveCollection, whose Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), _
             destList, _
             intStartIndex)
        End Function
        '--------------------------------------------------------
        '   Convert Track Info Item
        '--------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike the parameter conversions below. If the second stage
            ' creates a new object, the caller gets it only through the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), _
             dest)
        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
             dest)
        End Function
        ''' <summary>
        ''' The type and size counter conversions use CTrack's own converters at both stages,
        ''' separate from the same-named methods on CUser.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
             dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
             dest)
        End Function
    End Class
End Namespace
