Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV30.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert CAuthSetting:V2.0 ==> V3.0
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) As DataObjectV30.Device.UserAuth.CAuthSetting

            Dim src As DataObjectV20.Device.UserAuth.CAuthSetting = CType(source, DataObjectV20.Device.UserAuth.CAuthSetting)
            ' The V2.3 destination starts as Nothing, and the caller's dest is passed unchanged
            ' only to the second stage.
            Dim destTemp As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            Dim objTemp As DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertUnityV20V23.UserAuth.CAuthSetting.ConvertItem(src, destTemp)
            Dim tmpList As DataObjectV30.Device.UserAuth.CAuthSetting = DataConvertUnityV23V30.UserAuth.CAuthSetting.ConvertItem(objTemp, dest)

            Return CType(tmpList, DataObjectV30.Device.UserAuth.CAuthSetting)

        End Function

        ''' <summary>
        ''' This works on one domain info object, with the same two-stage order, the same Nothing
        ''' V2.3 destination and the same ByRef dest passthrough as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim src As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = CType(source, DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)
            Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            Dim objTemp As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertUnityV20V23.UserAuth.CAuthSetting.ConvertList(src, destTemp)
            Dim tmpList As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertUnityV23V30.UserAuth.CAuthSetting.ConvertList(objTemp, dest)

            ' The V23toV30 result is returned without the identity cast used in ConvertItem, and
            ' the value is the same either way.
            Return tmpList
        End Function
    End Class
End Namespace
