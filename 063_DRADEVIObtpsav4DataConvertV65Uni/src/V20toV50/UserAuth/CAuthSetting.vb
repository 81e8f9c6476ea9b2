' Converts v2 user-authentication settings and Active Directory domain info to the V50 model
' through V23 and V30 intermediates, using v2.DataConvertV23, v3.DataConvertV30 and
' v4.DataConvertV65 in turn. This differs from V20toV30.UserAuth.CAuthSetting, whose V23-to-V30
' hop goes through v4.DataConvertV65 rather than v3.DataConvertV30, so the two paths to V30 may
' not share a converter.
Namespace V20toV50.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Both intermediate hops receive Nothing as destination. Only the V30-to-V50 step is given the
    ''' caller's ByRef dest, and its return value is what the caller gets.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(oSourceV23, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(oDestV30, dest)
    End Function
    ''' <summary>
    ''' List move function for CActiveDirectoryDomainInfo
    ''' </summary>
    ''' <param name="source">CActiveDirectoryDomainInfo source</param>
    ''' <param name="dest">CActiveDirectoryDomainInfo destination</param>
    ''' <returns>CActiveDirectoryDomainInfo destination</returns>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Follows the same three-hop order as ConvertItem, with the V23 and V30 domain info held
        ' in locals between steps and Nothing passed as each intermediate destination.
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(oSourceV23, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(oDestV30, dest)
    End Function
End Class
End Namespace
