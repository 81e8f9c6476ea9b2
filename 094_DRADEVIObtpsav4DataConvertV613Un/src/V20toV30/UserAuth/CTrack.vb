' Converts V20 account-track data, its collections and its track-setting, type-counter and
' size-counter parameters into V30 form. Every shared function runs the same two steps. The
' V20-to-V23 converter yields an intermediate V23 object, and that object is passed with any
' caller destination to the V23-to-V30 converter, whose result is returned unchanged. The class
' holds no state, so its functions can be called in any order.
Namespace V20toV30.UserAuth
    '''<summary>
    ''' class convert for account track
    '''</summary>
    Public Class CTrack
        ''' <summary>
        ''' The V23 collection built from sourceList is the only input to the second stage, so the
        ''' contents of the V30 collection depend on both converters.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(listV23)
        End Function

        ''' <summary>
        ''' The V23 stage here is CreateCollection, not a move. The whole source list is first
        ''' converted into a V23 collection, and only the second stage places items into destList
        ''' starting at intStartIndex. The returned Integer is whatever the V23-to-V30
        ''' MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(listV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the parameter converters below, dest is declared ByVal. If the final stage
        ''' replaces the object it is given, the caller's own variable is not updated, so callers
        ''' should use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            ' Only the first stage's return value is passed on; destV23 serves as the destination
            ' argument for that stage.
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, destV23)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(srcV23, dest)
        End Function

        ''' <summary>
        ''' The track-setting, type-counter and size-counter functions follow the same two-stage
        ''' pattern, with the caller's ByRef dest reaching only the V23-to-V30 converter.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, destV23)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(srcV23, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, destV23)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(srcV23, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, destV23)
            ' An exception from the first stage propagates out before this call, so dest is then
            ' never handed to the V30 converter.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(srcV23, dest)
        End Function
    End Class
End Namespace
