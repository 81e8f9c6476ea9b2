' Converts user authentication settings and Active Directory domain info from 2.0 to 5.0. It
' passes them through the 2.0-to-2.3 and 2.3-to-3.0 converters, then through the 3.0-to-5.0
' converter of this project. Each method is stateless, and the intermediate objects exist only for
' the call.
Imports DeviceV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV50.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DeviceV20.Device.UserAuth.CAuthSetting, ByRef dest As DeviceV50.Device.UserAuth.CAuthSetting) As DeviceV50.Device.UserAuth.CAuthSetting
            ' Both intermediate hops get Nothing as destination, so each builds its own object.
            ' The caller's dest is given only to the final 3.0-to-5.0 call, whose result is
            ' returned.
            Dim _objSource As DeviceV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            Return V30toV50.UserAuth.CAuthSetting.ConvertItem(_objSource, dest)
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DeviceV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DeviceV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DeviceV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain info uses the CAuthSetting ConvertList converters at each hop, with the same
            ' pattern: Nothing as destination for the intermediate steps, then dest for the last.
            Dim _objSource As DeviceV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
            Return V30toV50.UserAuth.CAuthSetting.ConvertList(_objSource, dest)
        End Function
    End Class
End Namespace
