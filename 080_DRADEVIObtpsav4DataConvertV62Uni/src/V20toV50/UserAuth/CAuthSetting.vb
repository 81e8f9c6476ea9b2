' Upgrades v2 authentication settings and Active Directory domain info to the v4 V50 model in
' three hops: V20toV23, then V23toV30 from the v3 DataConvertV30 library, then V30toV50 from v4
' DataConvertV62. Both methods give Nothing as the destination of the first two hops and pass the
' caller's ByRef dest only to the last. As a result, the intermediate V23 and V30 objects never
' leave the method.
Namespace V20toV50.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert object in version 2.0(2.2) into object in 5.0
        ''' </summary>
        ''' <param name="source">CAuthSetting in version 2.0(2.2)</param>
        ''' <param name="dest">CAuthSetting in version 5.0</param>
        ''' <returns>CAuthSetting in 5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting

            ' The v2 source is read only by this first hop; later hops see only _v302 and _v303.
            Dim _v302 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim _v303 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(_v302, Nothing)
            Dim _v50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(_v303, dest)

            Return _v50
        End Function

        ''' <summary>
        ''' Convert ActiveDirectoryDomainInfo in v2.0(2.2) into v5.0
        ''' </summary>
        ''' <param name="source">ActiveDirectoryDomainInfo in v2.0(2.2)</param>
        ''' <param name="dest">ActiveDirectoryDomainInfo in v5.0</param>
        ''' <returns>ActiveDirectoryDomainInfo in v5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' ConvertList works on one domain-info object, not a collection, and uses the same
            ' Nothing-then-dest pattern as ConvertItem.
            Dim _v302 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim _v303 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(_v302, Nothing)
            ' The final hop's return value is passed back as is. Because dest stays ByRef, a
            ' reassignment there also reaches the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(_v303, dest)
        End Function
    End Class
End Namespace
