' Converts v2.0 user-authentication settings and Active Directory domain info into v4.0 objects by
' running them through three existing converters in turn: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to
' v4.0. Each stage's output type is the next stage's input type, so the order cannot change. Each
' intermediate target starts as Nothing and is replaced by that stage's return value, and only the
' last stage receives the caller's dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V20toV40.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As Device.UserAuth.CAuthSetting) As Device.UserAuth.CAuthSetting
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(objSrcV30, dest)

        End Function

        ''' <summary>
        ''' Despite its name, this converts one domain-info object, not a collection, through the
        ''' same three-stage chain as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objSrcV30, dest)

        End Function
    End Class
End Namespace
