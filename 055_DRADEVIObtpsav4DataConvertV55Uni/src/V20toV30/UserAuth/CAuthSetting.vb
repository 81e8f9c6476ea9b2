' Converts user authentication settings and Active Directory domain info from the 2.0 data objects
' to 3.0 by way of 2.3. Each method first runs the 2.0-to-2.3 converter, then hands the resulting
' 2.3 object to the 2.3-to-3.0 converter. The methods share no state and can be called in any
' order.
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DeviceV202 = DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V20toV30.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DeviceV20.UserAuth.CAuthSetting, ByRef dest As DeviceV30.UserAuth.CAuthSetting) As DeviceV30.UserAuth.CAuthSetting
            ' Nothing is given as the intermediate destination, so the 2.3 step builds its own
            ' object; only the final 3.0 step receives the caller's dest.
            Dim _objSource As DeviceV202.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(DirectCast(source, DeviceV20.UserAuth.CAuthSetting), Nothing)
            Return V23toV30.UserAuth.CAuthSetting.ConvertItem(_objSource, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DeviceV20.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DeviceV30.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DeviceV30.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _objSource As DeviceV202.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(DirectCast(source, DeviceV20.UserAuth.Parameter.CActiveDirectoryDomainInfo), Nothing)
            Return V23toV30.UserAuth.CAuthSetting.ConvertList(_objSource, dest)
        End Function

    End Class

End Namespace
