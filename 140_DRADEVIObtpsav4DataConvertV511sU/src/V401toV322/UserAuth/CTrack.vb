' Converts V401 user-authentication track records, track settings and counters into V322 types by
' forwarding every call to DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack. It holds no
' state and keeps the same members and signatures as the V31 CTrack, so callers can switch target
' version by namespace alone.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            ' Returns the collection built by the delegated method. A Nothing or empty source list
            ' is passed through unchecked.
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack.CreateCollection(sourceList))
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so the caller's collection variable may be replaced. The Integer
            ' result comes straight from the delegated method.
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex))
        End Function
        ''' <summary>
        ''' dest is ByVal, so the delegated method may fill the passed object, but a replacement
        ''' object reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo _
                                           ) As DataObjectV322.Device.UserAuth.CTrackInfo
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack.ConvertItem(source, dest))
        End Function
        ''' <summary>
        ''' dest is ByRef here, unlike in ConvertItem, so the caller's setting variable may point at
        ''' a different object after the call.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting _
                                           , ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting _
                                           ) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack.ConvertTrackSetting(source, dest))
        End Function
        ''' <summary>
        ''' The type and size counter conversions take dest ByRef as well, and return whatever the
        ''' delegated CTrack method produces.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                           , ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter _
                                           ) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack.ConvertTypeCounter(source, dest))
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                   , ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter _
                                   ) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CTrack.ConvertSizeCounter(source, dest))
        End Function
    End Class
End Namespace
