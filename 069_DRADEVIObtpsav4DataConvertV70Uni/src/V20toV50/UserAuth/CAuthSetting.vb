' Upgrades v2.0 authentication settings and Active Directory domain info to v5.0 by chaining the
' v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v5.0 converters, with each stage's return value becoming
' the next stage's input. The caller's dest goes only to the final stage, while the earlier stages
' get Nothing or a local placeholder.
Namespace V20toV50.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        '''  Convert CAuthSetting ver 2.0 to 5.0
        ''' </summary>
        ''' <param name="source">cautheSetting Object</param>
        ''' <param name="dest">CauthSetting Object New</param>
        ''' <returns>CauthSetting Global Object CView</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                                    ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' This is a local placeholder for the v3.0 stage. It is not read after the call, so
            ' only that stage's return value reaches the v5.0 conversion.
            Dim tempDest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Return v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth. _
                        CAuthSetting.ConvertItem(source, Nothing), tempDest), dest)

        End Function

        ''' <summary>
        '''  Convert Active Directory Domain ver 2.0 to 5.0
        ''' </summary>
        ''' <param name="source">CactiveDirectoryDomain Object</param>
        ''' <param name="dest">CactiveDirectoryDomain Object new</param>
        ''' <returns>ClistActiveDirectoryDomain Object</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tempDest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' This is the same three-stage chain as ConvertItem, applied to the domain info, and
            ' the innermost v2.3 call runs first.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CAuthSetting. _
                ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList( _
                        source, Nothing), tempDest), dest)
        End Function
    End Class
End Namespace
