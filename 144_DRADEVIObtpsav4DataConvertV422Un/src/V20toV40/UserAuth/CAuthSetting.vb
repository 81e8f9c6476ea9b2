Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V20toV40.UserAuth


''' <summary>
''' Bridges V2.0 authentication settings to V4.0 through V2.3 and V3.0. Each hop is one call to the
''' existing single-step converter.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
        Dim objV3AppAuth As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting         'Object as V3 object type

        'Convert for clone object data
        objV3AppAuth = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
        ' The V2.0 to V2.3 call runs first and the V2.3 to V3.0 call consumes its result. Both get
        ' Nothing as their destination, so dest is handed only to the V3.0 to V4.0 step.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(objV3AppAuth, dest)

    End Function
    ''' <summary>
    ''' Convert for active directory domain list
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The V3.0 domain info is a temporary that links the V2.3 to V3.0 step to the final step.
        Dim objV3AppAuthADDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo         'Object as V3 object type

        'Convert for clone object data
        objV3AppAuthADDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
        ' Only this final step receives dest. Earlier steps get Nothing, so dest never holds
        ' intermediate data.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV3AppAuthADDomainInfo, dest)

    End Function

End Class
End Namespace
