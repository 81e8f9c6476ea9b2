' Converts V69 user tracking records and their collections to V23, along with the track setting,
' type counter and size counter parameters. Each method first builds a V30 intermediate with the
' V69-to-V30 converter, passing Nothing as the destination. It then hands that intermediate, plus
' any caller destination, to the matching V30-to-V23 converter. No state is kept between calls.
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports C_V69 = DRADEVIO.bt.psa.v4.DataConvertV69
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V69toV23.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As T_V69.Device.UserAuth.CTrackInfoCollection) As T_V23.Device.UserAuth.CTrackInfoCollection
            ' The V30 collection exists only to feed the second call.
            Dim V30l As T_V30.Device.UserAuth.CTrackInfoCollection = C_V69.UnityToUnity.V69toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V30l)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As T_V69.Device.UserAuth.CTrackInfoCollection, ByRef destList As T_V23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted to V30 first, even though the move starts at
            ' intStartIndex. The returned integer comes straight from the V30-to-V23 move.
            Dim V30l As T_V30.Device.UserAuth.CTrackInfoCollection = C_V69.UnityToUnity.V69toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(V30l, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the parameter methods, so the caller's variable is never
        ''' reassigned. Callers should use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As T_V69.Device.UserAuth.CTrackInfo, ByVal dest As T_V23.Device.UserAuth.CTrackInfo) As T_V23.Device.UserAuth.CTrackInfo
            Dim V30l As T_V30.Device.UserAuth.CTrackInfo = C_V69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V30l, dest)
        End Function

        ''' <summary>
        ''' Here dest is ByRef and goes only to the V30-to-V23 step, so that step can set the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As T_V69.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As T_V23.Device.UserAuth.Parameter.CTrackSetting) As T_V23.Device.UserAuth.Parameter.CTrackSetting
            Dim C As T_V69.Device.UserAuth.Parameter.CTrackSetting = source
            Dim V30l As T_V30.Device.UserAuth.Parameter.CTrackSetting = C_V69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertTrackSetting(C, Nothing)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V30l, dest)
        End Function
        ''' <summary>
        ''' Uses the CTrack converters at both stages, separately from the CUser counter methods
        ''' that share this signature.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As T_V69.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As T_V23.Device.UserAuth.Parameter.CTypeCounter) As T_V23.Device.UserAuth.Parameter.CTypeCounter
            Dim C As T_V69.Device.UserAuth.Parameter.CTypeCounter = source
            Dim V30l As T_V30.Device.UserAuth.Parameter.CTypeCounter = C_V69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertTypeCounter(C, Nothing)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V30l, dest)
        End Function

        ''' <summary>
        ''' Size counters follow the same two steps as type counters, through the CTrack converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As T_V69.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As T_V23.Device.UserAuth.Parameter.CSizeCounter) As T_V23.Device.UserAuth.Parameter.CSizeCounter
            Dim C As T_V69.Device.UserAuth.Parameter.CSizeCounter = source
            Dim V30l As T_V30.Device.UserAuth.Parameter.CSizeCounter = C_V69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertSizeCounter(C, Nothing)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V30l, dest)
        End Function
    End Class
End Namespace
