' Converts V3.0 track data to V5.1.1s by chaining the V30toV50 and V50toV511s CTrack converters,
' so every result passes through a V5.0 object first. Entries, collections, settings and both
' counters follow this pattern. None of them needs an options object, unlike the user converters
' in this namespace.
Imports SrcDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.UserAuth.CTrack

Namespace V30toV511s.UserAuth
    ''' <summary>
    ''' V3.0 to V5.1.1s through part 053's V5.0: V30toV50, then V50toV511s (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection) As DstDevice.UserAuth.CTrackInfoCollection
            ' The V5.0 collection from the first step exists only as input to the second, which
            ' returns the new V5.1.1s collection.
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection, ByRef destList As DstDevice.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first step converts the whole sourceList into a new V5.0 collection rather than
            ' moving it. Only the second step works against destList and intStartIndex, and its
            ' Integer result is returned unchanged.
            Return SecondStep.MoveCollection(FirstStep.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CTrackInfo, ByVal dest As DstDevice.UserAuth.CTrackInfo) As DstDevice.UserAuth.CTrackInfo
            ' dest is ByVal, so a replacement built by the second step comes back only through the
            ' result, not through the caller's variable.
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As SrcDevice.UserAuth.Parameter.CTrackSetting, ByRef dest As DstDevice.UserAuth.Parameter.CTrackSetting) As DstDevice.UserAuth.Parameter.CTrackSetting
            ' Settings and both counters use the same nesting: Nothing as the intermediate
            ' destination, then dest ByRef into the second step.
            Return SecondStep.ConvertTrackSetting(FirstStep.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            Return SecondStep.ConvertTypeCounter(FirstStep.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return SecondStep.ConvertSizeCounter(FirstStep.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
