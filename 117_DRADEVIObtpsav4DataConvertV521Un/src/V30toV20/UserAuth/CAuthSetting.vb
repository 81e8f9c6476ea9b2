' Converts user authentication settings and the Active Directory domain info parameter from V30 to
' V20. It chains the V30toV23 CAuthSetting converter in DataConvertV521 with the V23toV20
' converter in DataConvertV23.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV20.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' The first step gets Nothing as its destination. Only the second step sees the
            ' caller's ByRef dest, which it may replace.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
