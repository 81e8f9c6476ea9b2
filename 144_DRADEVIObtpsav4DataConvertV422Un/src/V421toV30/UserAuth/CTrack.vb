Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports TargetStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack

Namespace V421toV30.UserAuth
    ''' <summary>
    ''' Forwards to DataConvertV421's class of the same name.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection) As DstDevice.UserAuth.CTrackInfoCollection
            Return TargetStep.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection, ByRef destList As DstDevice.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return TargetStep.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CTrackInfo, ByVal dest As DstDevice.UserAuth.CTrackInfo) As DstDevice.UserAuth.CTrackInfo
            Return TargetStep.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As SrcDevice.UserAuth.Parameter.CTrackSetting, ByRef dest As DstDevice.UserAuth.Parameter.CTrackSetting) As DstDevice.UserAuth.Parameter.CTrackSetting
            Return TargetStep.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            Return TargetStep.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return TargetStep.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
