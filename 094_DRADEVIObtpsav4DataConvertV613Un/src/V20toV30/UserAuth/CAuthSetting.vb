' Converts V20 authentication settings and Active Directory domain info into V30 objects by
' chaining two converters. The V20-to-V23 stage produces an intermediate V23 object. That object
' is then handed to the V23-to-V30 stage together with the caller's dest. No field is mapped here,
' so any change in how a value is translated belongs in one of those two stages.
Namespace V20toV30.UserAuth
    '''<summary>
    ''' class convert for authentication setting
    '''</summary>
    Public Class CAuthSetting
        '''<summary>
        ''' convert from V20 to V30
        '''</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Starts as Nothing, because the intermediate object carried forward comes from the
            ' stage's return value, not from this variable.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, destV23)

            ' The caller's dest reaches only this last stage, and its result is what the caller
            ' gets back.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(srcV23, dest)
        End Function

        '''<summary>
        ''' convert from V20 to V30
        '''</summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, destV23)

            ' Domain info follows the same two steps, with the V23 object returned by the first
            ' stage as the only source for the second.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(srcV23, dest)
        End Function
    End Class
End Namespace
