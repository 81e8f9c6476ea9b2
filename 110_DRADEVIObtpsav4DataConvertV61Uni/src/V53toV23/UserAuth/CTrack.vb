' Converts tracking data from V53 to V23 by passing each object through two converters, first V53
' to V30 and then V30 to V23. This covers track collections, single track entries, track settings,
' and type and size counters. The V30 value is only an intermediate. The first stage is always
' given Nothing as its destination, so the caller's destination reaches only the second stage. The
' methods share no state and can be called in any order.
Imports System


Namespace V53toV23.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(paramV30)

            Return returnV23
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Int32) As Int32
            ' Builds a whole V30 intermediate collection first. It then hands that collection to
            ' the second stage together with destList and intStartIndex, both unchanged. The Int32
            ' it returns is that stage's result, passed through as is.
            Dim sourceV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim returnInt32 As Int32 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceV30, destList, intStartIndex)

            Return returnInt32
        End Function

        ''' <summary>
        ''' Unlike the other item converters, dest is ByVal here. Any replacement object therefore
        ''' reaches the caller only through the return value, not through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(paramV30, dest)

            Return returnV23
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(paramV30, dest)

            Return returnV23

        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' In both stages the type and size counters go through this class's own counter
            ' methods; CUser has a separate pair for the same types.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(paramV30, dest)

            Return returnV23
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(paramV30, dest)

            Return returnV23
        End Function

    End Class
End Namespace
