' Converts user-authentication track data from V30 down to V20. Each method first converts to V23
' with this assembly's V30toV23 converter and then to V20 with the V2 library's V23toV20
' converter. Nothing is kept between calls. The caller's destination, where one exists, reaches
' only the V23toV20 stage, so the intermediate V23 objects are always built fresh from Nothing or
' from the list.
Namespace V30toV20.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' The V23 collection is built in full before the V20 stage runs, so both stages each see
        ' the whole list.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(S23)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Builds the temporary V23 collection, then lets the V23toV20 stage place items into
        ' destList starting at intStartIndex. destList is ByRef and forwarded unchanged, and the
        ' Integer result passes straight through.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(S23, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        ' dest is ByVal, so the caller's variable never changes even if the final stage replaces
        ' its reference; use the returned object. Nothing is passed untyped here, and overload
        ' resolution picks the target from the V30 source argument.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(S23, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        Dim S3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = source
        ' The caller's ByRef dest is used only by the V23toV20 call. The intermediate V23 setting
        ' starts from Nothing.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(S3, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(S23, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim S3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
        ' Same route as ConvertTrackSetting for the type counter.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(S3, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(S23, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim S3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
        ' Same route again for the size counter. dest is forwarded ByRef to the final stage only.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(S3, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(S23, dest)
    End Function

End Class
End Namespace
