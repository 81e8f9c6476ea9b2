' Converts V4.0 authentication settings and Active Directory domain information to V4.01, first
' converting them to V5.3 and then converting that result down to V4.01.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V40toV401.UserAuth
    ''' <summary>V4.0 authentication settings to V4.01 through V5.3; the track setting is carried.</summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V40.CAuthSetting, ByRef dest As V401.CAuthSetting) As V401.CAuthSetting
            ' The V5.3 step fills a newly created object. The third argument, True, goes only to
            ' the second step.
            Return Hub.V53toV401.UserAuth.CAuthSetting.ConvertItem(Hub.V40toV53.UserAuth.CAuthSetting.ConvertItem(source, New V53.CAuthSetting), dest, True)
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V401.Parameter.CActiveDirectoryDomainInfo) As V401.Parameter.CActiveDirectoryDomainInfo
            ' Whatever dest held on entry is not used. It is replaced by the result, so the
            ' caller's variable and the return value refer to the same object.
            dest = Hub.V53toV401.UserAuth.CAuthSetting.ConvertList(Hub.V40toV53.UserAuth.CAuthSetting.ConvertList(source, New V53.Parameter.CActiveDirectoryDomainInfo))
            Return dest
        End Function

    End Class
End Namespace
