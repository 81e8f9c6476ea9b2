' Converts V20 authentication settings and Active Directory domain info into V50 objects through
' three converters applied in sequence: V20 to V23, V23 to V30, and V30 to V50. Each stage
' receives the previous stage's returned object plus a destination. The intermediate destinations
' start as Nothing, and only the caller's ByRef dest reaches the final stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Namespace V20toV50.UserAuth
    '''<summary>
    ''' class convert for authentication setting
    '''</summary>
    Public Class CAuthSetting
        '''<summary>
        ''' convert from V20 to V50
        '''</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, destV23)

            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' This V30 step uses the v3 library's converter, not the V23-to-V30 converter that
            ' this project's V20toV30 CAuthSetting calls, so changing one route does not change
            ' the other.
            Dim srcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(srcV23, destV30)

            ' The V50 object returned here is the function's result; an exception in any earlier
            ' stage means this stage never runs.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(srcV30, dest)
        End Function

        '''<summary>
        ''' convert from V20 to V50
        '''</summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain info follows the same three steps, each stage's returned object becoming the
            ' next stage's source.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, destV23)

            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim srcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(srcV23, destV30)

            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(srcV30, dest)
        End Function

    End Class
End Namespace
