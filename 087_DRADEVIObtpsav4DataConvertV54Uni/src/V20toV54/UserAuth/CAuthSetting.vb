' Converts v2 user-auth settings and Active Directory domain info into v54 by chaining the
' v20→v23, v23→v30 and v30→v54 converters. Intermediate stages receive Nothing as their
' destination, so only the last stage sees the caller's dest.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV54.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrome is passed only to the v30→v54 stage, because the earlier stages convert
        ''' without it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting
            Return DataConvertV54.UnityToUnity.V30toV54.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
        End Function

        ''' <summary>
        ''' This takes and returns a single CActiveDirectoryDomainInfo object, converted through the
        ''' same three-stage chain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DataConvertV54.UnityToUnity.V30toV54.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
