' Converts track records and their parameter objects from the V345 user-authentication data model
' to the V41 one. Every method is a thin pass-through that hands its arguments unchanged to the
' like-named method of the CTrack class under DataConvertV41.UnityToUnity and returns that result,
' so the conversion rules live there. Callers can build a new collection, add into an existing one
' from a start index, or convert single items, settings and counters.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V345toV41.UserAuth

''' <summary>
''' CTrack
''' </summary>
Public Class CTrack

    'CreateCollection
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    'MoveCollection
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
        ' destList is forwarded as the caller's own variable, so if the delegate takes it by
        ' reference and replaces it, the caller sees the new collection; the returned integer is
        ' whatever the delegate computes.
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    'ConvertItem CTrackInfo
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
        ' Unlike the other converters, dest is taken ByVal here, so a reassignment never reaches
        ' the caller; only in-place changes to it or the returned object do.
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    'ConvertItem CTrackSetting
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    'ConvertItem CTypeCounter
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    'ConvertItem CSizeCounter
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function

End Class

End Namespace
