
' Track items, their collection, and the track-setting, type-counter and size-counter parameters
' are converted from V3.1 to V4.0 in two nested calls, V31toV32 inside V32toV40. Each inner call
' receives Nothing as its destination, and each method returns the outer call's result unchanged.
Namespace V31toV40.UserAuth
    ''' <summary>
    ''' V3.1 data reaches V4.0 through V3.2: the v3 DataConvertV32 V31toV32 step, then this part's V32toV40 step.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' There is no V31toV32 move step. The whole of sourceList is turned into a V3.2 collection
        ''' first, and only then does the V32toV40 MoveCollection write into destList from
        ''' intStartIndex. Its count is returned.
        ''' </summary>
        Public Shared Function MoveCollection( ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest has no ByRef, so it is passed by value. If the outer stage puts a new object into
        ''' its parameter, the caller's variable does not change, and the returned CTrackInfo is the
        ''' one to keep.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, dest As v4.DataObjectV40.Device.UserAuth.CTrackInfo) As v4.DataObjectV40.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The setting and the two counters below are converted apart from a whole track item, each
        ''' with its own pair of stage calls.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting( ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Overloads Shared Function ConvertTypeCounter( ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Overloads Shared Function ConvertSizeCounter( ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
