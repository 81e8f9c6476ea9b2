Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.UserAuth.CTrack
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401.UserAuth.CTrack

Namespace V421toV401.UserAuth
    ''' <summary>
    ''' V421 to V401 through V53: DataConvertV421's V421toV53, then DataConvertV401's V53toV401 (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection) As DstDevice.UserAuth.CTrackInfoCollection
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList, False))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection, ByRef destList As DstDevice.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return SecondStep.MoveCollection(FirstStep.CreateCollection(sourceList, False), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CTrackInfo, ByVal dest As DstDevice.UserAuth.CTrackInfo) As DstDevice.UserAuth.CTrackInfo
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing, False), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As SrcDevice.UserAuth.Parameter.CTrackSetting, ByRef dest As DstDevice.UserAuth.Parameter.CTrackSetting) As DstDevice.UserAuth.Parameter.CTrackSetting
            Return SecondStep.ConvertTrackSetting(FirstStep.ConvertTrackSetting(source, Nothing, False), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            Return SecondStep.ConvertTypeCounter(FirstStep.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return SecondStep.ConvertSizeCounter(FirstStep.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
