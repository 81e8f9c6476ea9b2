' Converts V3.0 user data to V5.1.1s through a V5.0 intermediate, using the V30toV50 and
' V50toV511s CUser converters in turn. The collection, item and authentication-setting methods
' also pass a CAppOption to each step, while the two counter methods do not.
Imports SrcDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.UserAuth.CUser
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V30toV511s.UserAuth
    ''' <summary>
    ''' V3.0 to V5.1.1s through part 053's V5.0: V30toV50, then V50toV511s (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection) As DstDevice.UserAuth.CUserInfoCollection
            ' A separate new CAppOption is created for each step, so anything the first step might
            ' store in its option object is not seen by the second. CConvertDevice.DataDataToV511s
            ' instead shares one instance across both steps.
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList, New AppOption.CAppOption), New AppOption.CAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection, ByRef destList As DstDevice.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first step builds a complete V5.0 collection from sourceList. The second then
            ' works against destList from intStartIndex with its own fresh CAppOption.
            Return SecondStep.MoveCollection(FirstStep.CreateCollection(sourceList, New AppOption.CAppOption), destList, intStartIndex, New AppOption.CAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CUserInfo, ByVal dest As DstDevice.UserAuth.CUserInfo) As DstDevice.UserAuth.CUserInfo
            ' The first step gets Nothing as its destination, so the V5.0 user comes from its
            ' return value. Because dest is ByVal, the caller must read the final object from the
            ' return value.
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing, New AppOption.CAppOption), dest, New AppOption.CAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcDevice.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DstDevice.UserAuth.Parameter.CAuthUserSetting) As DstDevice.UserAuth.Parameter.CAuthUserSetting
            Return SecondStep.ConvertAuthUserSetting(FirstStep.ConvertAuthUserSetting(source, Nothing, New AppOption.CAppOption), dest, New AppOption.CAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            ' The counters need no options object, matching the CTrack counter methods.
            Return SecondStep.ConvertTypeCounter(FirstStep.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return SecondStep.ConvertSizeCounter(FirstStep.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
