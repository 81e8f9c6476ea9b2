' Converts V5.1.1s user-info data to V3.0 by chaining the V5.0 step into the V3.0 step, with one
' shared stateless wrapper per data kind. The user-level conversions build a new CAppOption on
' each call for the V3.0 step, so no caller options take part. The counter conversions take no
' option at all.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V511stoV30.UserAuth
    ''' <summary>
    ''' V5.1.1s to V3.0 through part 053's V5.0: V511stoV50, then V50toV30 (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection) As DstDevice.UserAuth.CUserInfoCollection
            ' A new CAppOption per call means the whole collection converts with one default
            ' option set.
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList), New AppOption.CAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CUserInfo, ByVal dest As DstDevice.UserAuth.CUserInfo) As DstDevice.UserAuth.CUserInfo
            ' As with the collection, Nothing is the first hop's target and the caller's dest goes
            ' only to the second hop.
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest, New AppOption.CAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcDevice.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DstDevice.UserAuth.Parameter.CAuthUserSetting) As DstDevice.UserAuth.Parameter.CAuthUserSetting
            Return SecondStep.ConvertAuthUserSetting(FirstStep.ConvertAuthUserSetting(source, Nothing), dest, New AppOption.CAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            ' The counter hop takes no CAppOption, so none is built here.
            Return SecondStep.ConvertTypeCounter(FirstStep.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return SecondStep.ConvertSizeCounter(FirstStep.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
