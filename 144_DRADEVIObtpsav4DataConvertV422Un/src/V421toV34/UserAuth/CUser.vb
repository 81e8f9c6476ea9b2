Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV40.UserAuth.CUser
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser

Namespace V421toV34.UserAuth
    ''' <summary>
    ''' V421 to V34 through V40: DataConvertV421's V421toV40, then DataConvertV34's V40toV34.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection) As DstDevice.UserAuth.CUserInfoCollection
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection, ByRef destList As DstDevice.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return SecondStep.MoveCollection(FirstStep.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CUserInfo, ByVal dest As DstDevice.UserAuth.CUserInfo) As DstDevice.UserAuth.CUserInfo
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcDevice.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DstDevice.UserAuth.Parameter.CAuthUserSetting) As DstDevice.UserAuth.Parameter.CAuthUserSetting
            Return SecondStep.ConvertAuthUserSetting(FirstStep.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            Return SecondStep.ConvertTypeCounter(FirstStep.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return SecondStep.ConvertSizeCounter(FirstStep.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
