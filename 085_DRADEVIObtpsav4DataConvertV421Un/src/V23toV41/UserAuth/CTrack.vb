' Forwards V23-to-V41 track conversions to the UnityToUnity V23toV41 UserAuth CTrack converter in
' a single direct call per method, with no V30 stage. This covers collections, single entries,
' track settings, and counters.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V23toV41.UserAuth
    Public Class CTrack

#Region "Conversion User List"
        ''' <summary>
        ''' The unqualified CTrackInfoCollection resolves to the V23 type through the imported V23
        ''' UserAuth namespace.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As V41.Device.UserAuth.CTrackInfoCollection

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' The move into destList and the integer it returns both come entirely from the delegate.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As V41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function
#End Region

#Region "Conversion User Info"

        ''' <summary>
        ''' Here dest is ByVal, so the caller's variable cannot be reassigned, and the converted
        ''' item is reached through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CTrackInfo, ByVal dest As V41.Device.UserAuth.CTrackInfo) As V41.Device.UserAuth.CTrackInfo

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertItem(source, dest)

        End Function
#End Region

#Region "Conversion Authentication"
        ''' <summary>
        ''' CTrackSetting is unqualified and is the V23 parameter type from the imported namespace.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As V41.Device.UserAuth.Parameter.CTrackSetting) As V41.Device.UserAuth.Parameter.CTrackSetting

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function
#End Region

#Region "Conversion Authority Control Information"
        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V41.Device.UserAuth.Parameter.CTypeCounter) As V41.Device.UserAuth.Parameter.CTypeCounter

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' CSizeCounter also resolves to the imported V23 parameter type, while dest is the V41
        ''' counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As V41.Device.UserAuth.Parameter.CSizeCounter) As V41.Device.UserAuth.Parameter.CSizeCounter
            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class
End Namespace
