' Converts v2 plugin authentication settings and Active Directory domain info to V50 data objects.
' Each method runs the V20-to-V23 and V23-to-V30 converters nested with Nothing targets to get a
' V30 object. It then gives that object and the caller's dest to the V30-to-V50 converter under
' DataConvertV63 and returns that converter's result.
Imports plugin = DRADEVIO.bt.psa.v2.DataObject
Imports dataObjV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports dataObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V20toV50.UserAuth
    Public Class CAuthSetting
        Public Sub New()

        End Sub

        Public Shared Function ConvertItem(ByVal source As plugin.Device.UserAuth.CAuthSetting, ByRef dest As dataObjV50.Device.UserAuth.CAuthSetting) As dataObjV50.Device.UserAuth.CAuthSetting
            Dim objDataV30 As dataObjV30.Device.UserAuth.CAuthSetting
            objDataV30 = dataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV63.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(objDataV30, dest)
        End Function
        ''' <summary>
        ''' Takes and returns one domain-info object. Only the V30-to-V50 stage receives dest; the
        ''' two earlier stages each get Nothing as their target.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As plugin.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As dataObjV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As dataObjV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDataV30 As dataObjV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            objDataV30 = dataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
            Return DataConvertV63.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(objDataV30, dest)
        End Function
    End Class
End Namespace
