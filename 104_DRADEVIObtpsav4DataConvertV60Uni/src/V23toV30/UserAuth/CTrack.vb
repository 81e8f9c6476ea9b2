' Converts user-authentication track data from v2.3 to v3.0: whole collections, single entries,
' and the track-setting, type-counter and size-counter parameters. Every method forwards its
' arguments unchanged to v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack and returns the
' result. No state is held.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth


Namespace V23toV30.UserAuth
Public Class CTrack

#Region "Publicユôp"
    ''' <summary>
    ''' Returns a new v3.0 collection built from sourceList, whereas MoveCollection works on a
    ''' destList the caller supplies.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' Takes an existing destList ByRef and a start index and returns an Integer from the delegate;
    ''' the meaning of the index and of the returned number is defined there.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike the ByRef dest of the parameter converters, so a reassignment
    ''' inside the delegate cannot reach the caller's variable; use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    ''' <summary>
    ''' CUser has converters with the same names for the same v2.3 and v3.0 counter types.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function

#End Region


End Class
End Namespace
