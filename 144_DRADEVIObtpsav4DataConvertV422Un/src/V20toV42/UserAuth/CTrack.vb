' Forwards v2.0 track information, track settings and their type and size counters to the
' same-named converters under DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack, yielding v4.2
' objects. A whole collection can be built new or moved into an existing list from a start index,
' and single items, settings and counters converted one at a time. Nothing is stored between
' calls.
#Region " Option & Import "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace V20toV42.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex go through unchanged and the Integer is returned as the
        ''' callee gives it, so what the start index and the returned number mean is set by that
        ''' callee.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is taken by value, so the callee can change the
        ''' object it refers to but cannot replace the caller's variable; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v4.DataObjectV42.Device.UserAuth.CTrackInfo) As v4.DataObjectV42.Device.UserAuth.CTrackInfo
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Here and in the two counter converters dest is ByRef, so a new object assigned by the
        ''' callee reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                           ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
