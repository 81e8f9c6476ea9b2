' Converts v4.01 user-authentication settings to the v2.0 object model by chaining three existing
' converters: v4.01 to v3.0, v3.0 to v2.3, then v2.3 to v2.0. No mapping happens here. Each
' stage's output is fed straight into the next, so the result is exactly what the final stage
' returns.
#Region " Option/Import "
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
#End Region

Namespace V401toV20.UserAuth

    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
                                            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' Both intermediate stages get Nothing as their destination, so they produce fresh
            ' objects. Only the caller's dest reaches the final v2.3 to v2.0 stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The domain info parameter goes through the same three-stage chain, with no
            ' destination at any stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CAuthSetting.ConvertList(source)))

        End Function

    End Class
End Namespace
