Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V20toV41.UserAuth
''' <summary>
''' V2.0 to V4.1 authentication settings go through the V4.1 converter in a single call. There is no
''' V2.3, V3.0 or V4.0 stop here, unlike the V4.0 path.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
        ' dest is passed on ByRef, so the caller receives whatever destination the V4.1 converter
        ' leaves in it, as well as the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)


    End Function
    ''' <summary>
    ''' Convert for active directory domain list
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objADInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Source and dest go straight to the V4.1 converter. This class adds no mapping of its
        ' own.
        objADInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
        Return objADInfo

    End Function

End Class
End Namespace
