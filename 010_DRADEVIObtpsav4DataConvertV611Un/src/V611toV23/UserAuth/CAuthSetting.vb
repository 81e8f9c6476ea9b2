' Converts user authentication settings and Active Directory domain info from v61.1 to v2.3 in two
' stages. The v61.1-to-v3.0 converter builds a new v3.0 object, and the v3.0-to-v2.3 converter
' turns it into the v2.3 result.
Namespace V611toV23.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Convert Unity Authusersetting to 23 Authusersetting
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source 611 UserAuthSetting</param>
        ''' <param name="dest">Destination 23 UserAuthSetting</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean) _
                                            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' IsNeedTrack is used only by the first stage, and passing Nothing makes that stage
            ' build a new v3.0 setting. Only the second stage gets the caller's dest, passed on by
            ' reference.
            Dim tmpAuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = _
                DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tmpAuthUserSetting, dest)
        End Function

        ''' <summary>
        ''' Convert Unity Active Directory DomainInfor To 23 ActiveDirectoryDomainInfio
        ''' List Constructor
        ''' </summary>
        ''' <param name="source">SourceList 611 ActiveDirectoryDomainInfo</param>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite its name, ConvertList converts a single domain info object through the same
            ' two stages, with no destination at either stage.
            Dim tmpActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(tmpActiveDirectoryDomainInfo)
        End Function

    End Class

End Namespace
