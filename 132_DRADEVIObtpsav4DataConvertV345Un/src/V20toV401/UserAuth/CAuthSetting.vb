' Converts v2 authentication settings and their Active Directory domain info to V401 objects
' through three converters in a fixed order: v2 to V23, V23 to V30, then V30 to V401. Each stage
' takes the type the previous one returns. Only the final stage receives the caller's dest; the
' earlier stages are given Nothing.
Namespace V20toV401.UserAuth
		Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and reaches only the last stage, so a reference assigned there is visible
        ''' to the caller as well as in the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting = Nothing
            Dim v30Item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim v23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            v23Item = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            v30Item = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v23Item, Nothing)
            ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CAuthSetting.ConvertItem(v30Item, dest)

            Return ret
        End Function

        ''' <summary>
        ''' Takes and returns one CActiveDirectoryDomainInfo. Unlike the ConvertList methods of the
        ''' filtering and timer converters, it carries a ByRef dest through to the V30-to-V401
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim v30Info As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim v23Info As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            v23Info = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            v30Info = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v23Info, Nothing)

            ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CAuthSetting.ConvertList(v30Info, dest)
            Return ret
        End Function
    End Class
End Namespace
