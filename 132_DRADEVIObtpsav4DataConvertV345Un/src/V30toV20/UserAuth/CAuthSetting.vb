' Converts V3.0 authentication settings to V2.0. This library's V30toV23 converter first builds a
' fresh V2.3 object, and the DataConvertV23 library's V23toV20 converter then produces the V2.0
' result.
Namespace V30toV20.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                DataConvertV345.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

        End Function
        ''' <summary>
        ''' ConvertList takes one CActiveDirectoryDomainInfo object and passes it through both
        ''' stages' ConvertList with no destination to reuse.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
                               DataConvertV345.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
