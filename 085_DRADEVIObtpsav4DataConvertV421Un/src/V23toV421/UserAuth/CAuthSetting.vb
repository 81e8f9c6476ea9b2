' Converts authentication settings and Active Directory domain information from V23 to V421. Each
' method first runs the V23toV30 CAuthSetting converter with no prebuilt V30 target. It then
' passes that V30 result, together with the caller's dest, to the V30toV421 CAuthSetting
' converter. Nothing is stored between calls.
Namespace V23toV421.UserAuth
    ''' <summary>
    ''' Convert data for Authentication feature
    ''' </summary>
    ''' <remarks>Migration</remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert data for Authentication feature
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            ' With the V30 target set to Nothing, the first stage supplies the intermediate
            ' authentication setting itself.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' dest is used only by the second stage, after the V30 value exists, and the V421
            ' converter's result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CAuthSetting.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v23TempSource, v30TempDest), dest)
        End Function

        ''' <summary>
        ''' Convert data for Active Directory information
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            ' Converts a single CActiveDirectoryDomainInfo object using the same Nothing-target
            ' intermediate as ConvertItem.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' The returned V421 domain info is the result of the second stage, and dest is
            ' forwarded from the caller's ByRef argument.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CAuthSetting.ConvertList( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v23TempSource, v30TempDest), dest)
        End Function

    End Class 'CAuthSetting
End Namespace
