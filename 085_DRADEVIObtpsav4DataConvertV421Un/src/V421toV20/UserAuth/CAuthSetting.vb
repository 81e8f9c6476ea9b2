' Converts V421 authentication settings and Active Directory domain information to the V20 model
' by way of the V30 and V23 models, with DataConvertV23.UnityToUnity.V23toV20 doing the last step.
Namespace V421toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
                                           As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting


            ' Both intermediate steps get Nothing as dest. The caller's dest is used only by the
            ' final V23toV20 ConvertItem and is passed there as is, even when it is Nothing.
            Dim ConvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = V421toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(ConvV30, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(ConvV23, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The same V421 to V30 to V23 chain is applied to the domain-info object before the
            ' V23toV20 ConvertList builds the result.
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V421toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(ConvV23)


        End Function

    End Class
End Namespace
