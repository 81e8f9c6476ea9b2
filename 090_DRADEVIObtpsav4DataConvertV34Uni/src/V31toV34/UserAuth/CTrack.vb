
' Converts V3.1 CTrack data to V3.4 with two nested calls per method. The inner DataConvertV40
' call yields V4.0 objects that feed the outer DataConvertV34 call at once and are not stored
' here. Only the outer call sees the caller's destination and start index, so every returned value
' comes from the V40toV34 step.
Namespace V31toV34.UserAuth
    ''' <summary>
    ''' V3.1 data reaches V3.4 through V4.0: the V31toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Returns the V3.4 collection built from an intermediate V4.0 collection made from the
        ''' whole source list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' All of sourceList goes to CreateCollection before anything is moved. destList,
        ''' intStartIndex and the integer returned belong to the V40toV34 step, so with
        ''' intStartIndex 5 the V4.0 collection is still built from the first source item on.
        ''' </summary>
        Public Shared Function MoveCollection( ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so a replacement made by the V40toV34 step cannot reach the caller's
        ''' variable. Read the return value instead.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Nothing is passed as the V4.0 destination, so the intermediate setting is whatever
        ''' V31toV40 returns.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting( ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Same two-step path as ConvertTrackSetting, with the caller's ByRef dest reaching only
        ''' the V40toV34 step.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Uses the CTrack size-counter converters of both steps, not the CUser ones with the same
        ''' parameter types.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
