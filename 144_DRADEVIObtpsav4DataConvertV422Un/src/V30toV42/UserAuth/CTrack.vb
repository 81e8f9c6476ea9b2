' Provides the v30-to-v42 conversions for track information: whole track collections, single track
' entries, and the track-setting, type-counter and size-counter parameters. Every method is a
' stateless pass-through to the member with the same name in
' DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack and returns its result untouched. No
' validation, defaulting or ordering rule is added at this level. A Nothing argument therefore
' reaches the delegate as is.
Namespace V30toV42.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Create collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
            ' This method returns whatever collection the delegate builds from the v30 list.
            ' Unlike MoveCollection, it takes neither a destination list nor a start index.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move collection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection _
                                            , ByVal intStartIndex As Integer) As Integer
            ' intStartIndex is forwarded without any range check, and the Integer result is the
            ' delegate's value, unchanged. destList is ByRef, so a list replaced further down can
            ' reach the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
            ' Unlike the parameter converters below, dest is taken ByVal here. As a result, this
            ' call can never replace the caller's reference, and the converted item is available
            ' only through the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert track setting.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, and the converted v42 track setting is also returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert type counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' This method has the same shape as ConvertSizeCounter below; only the counter type
            ' differs.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' This size-counter conversion is forwarded as is, with no checks added here.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
