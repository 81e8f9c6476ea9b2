' Converts v3.2 user-authentication settings and Active Directory domain info to v2.0 by chaining
' three converters in order. The first two, v3.2 to v3.0 and v3.0 to v2.3, come from this project;
' the last, v2.3 to v2.0, comes from the v2 DataConvertV23 library. Each stage's output feeds the
' next, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V32toV20.UserAuth

    Public Class CAuthSetting

        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim convV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' The v3.0 and v2.3 intermediates begin as Nothing and are replaced by each stage's
            ' return value.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(convV30, convV23)
            ' dest is passed on as received, with no Nothing check in this method, and the final
            ' stage's return value is the result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(convV23, dest)
        End Function


        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The inner call runs first: the v3.2 domain info becomes v3.0, and then v2.3.
            Dim convList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                                    DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(convList)
        End Function

    End Class

End Namespace
