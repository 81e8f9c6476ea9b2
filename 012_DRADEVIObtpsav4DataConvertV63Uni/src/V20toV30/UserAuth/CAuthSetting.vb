' Converts v2 plugin user-authentication settings and Active Directory domain info to the V30 data
' objects by running two existing converters in sequence. Each method first builds a V23 object
' from the source, then hands that object and the caller's destination to the V23-to-V30 converter
' under DataConvertV63 and returns its result.
Imports plugin = DRADEVIO.bt.psa.v2.DataObject
Imports dataObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Namespace V20toV30.UserAuth
    Public Class CAuthSetting
        Public Sub New()

        End Sub

        Public Shared Function ConvertItem(ByVal source As plugin.Device.UserAuth.CAuthSetting, ByRef dest As dataObjV30.Device.UserAuth.CAuthSetting) As dataObjV30.Device.UserAuth.CAuthSetting
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CAuthSetting
            ' Nothing is passed as the target, so the V20-to-V23 step has no caller object to
            ' fill; the caller's dest reaches only the second step.
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objDataPreV30, dest)
        End Function
        Public Shared Function ConvertList(ByVal source As plugin.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As dataObjV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objDataPreV30, dest)
        End Function
    End Class
End Namespace
