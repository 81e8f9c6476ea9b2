' Converts V511s user-authentication settings and Active Directory domain info to the V30 model in
' two steps through V50. FirstStep (V511stoV50) runs, then SecondStep (V50toV30), with each method
' nesting the calls so that the V50 object stays internal.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CAuthSetting
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CAuthSetting

Namespace V511stoV30.UserAuth
    ''' <summary>
    ''' V5.1.1s to V3.0 through part 053's V5.0: V511stoV50, then V50toV30 (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Nothing is FirstStep's destination because its V50 output is only an intermediate.
        ''' SecondStep gets that output, the caller's ByRef dest, and the True flag as it is.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CAuthSetting, ByRef dest As DstDevice.UserAuth.CAuthSetting) As DstDevice.UserAuth.CAuthSetting
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest, True)
        End Function

        ''' <summary>
        ''' This is a nested call: the V50 domain info from FirstStep is the only input SecondStep
        ''' sees.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DstDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return SecondStep.ConvertList(FirstStep.ConvertList(source))
        End Function

    End Class
End Namespace
