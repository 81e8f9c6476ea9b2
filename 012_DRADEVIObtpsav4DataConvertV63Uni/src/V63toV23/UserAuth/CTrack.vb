' Converts track information, its collection, and its setting and counter parts from the V63 model
' to V23. Every method first converts to V30 with the V4 converter and then to V23 with the V3
' converter, and none keeps state between calls. The collection methods differ only in the last
' step: CreateCollection returns the second stage's collection, while MoveCollection writes into a
' list the caller passes in.
Namespace V63toV23.UserAuth
    '''<summary>
    '''CTrack Conversion
    '''</summary>
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV63.Device.UserAuth.CTrackInfoCollection) As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim oObjectV23 As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.CreateCollection(sourceList)
            oObjectV23 = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(oObjectV30)

            Return oObjectV23
        End Function ' CreateCollection
        Public Shared Function MoveCollection(ByVal sourceList As V4.DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByRef destList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim intCount As Integer

            ' A whole V30 collection is built first even though the result goes into an existing
            ' list. destList and intStartIndex matter only to the second stage, whose integer
            ' result is returned as is.
            oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.CreateCollection(sourceList)
            intCount = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(oObjectV30, destList, intStartIndex)

            Return intCount
        End Function ' MoveCollection
        ''' <summary>
        ''' dest is taken ByVal here, unlike the other item methods, so reassigning it inside
        ''' changes only the local copy. Callers must use the return value to get the converted
        ''' object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.UserAuth.CTrackInfo, ByVal dest As V2.DataObjectV23.Device.UserAuth.CTrackInfo) As V2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Nothing is the first stage's destination, so only the V23 destination comes from the
            ' caller.
            oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            dest = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(oObjectV30, dest)

            Return dest
        End Function

        ''' <summary>
        ''' Each setting and counter method follows the same two stages. The caller's dest is passed
        ''' only to the V30-to-V23 call, and that call's result is returned directly.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim objectV63 As V4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting = source
            Dim objectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertTrackSetting(objectV63, Nothing)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objectV30, dest)
        End Function
        ''' <summary>
        ''' Uses the counter converters under CTrack in both stages; CUser has its own counter
        ''' methods with the same signatures.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objectV63 As V4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertTypeCounter(objectV63, Nothing)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objectV30, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objectV63 As V4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertSizeCounter(objectV63, Nothing)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objectV30, dest)
        End Function

    End Class
End Namespace
