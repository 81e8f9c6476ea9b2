' Converts V4.01 authentication settings and Active Directory domain info to V4.0 by converting
' each to V5.3 first and then from V5.3 to V4.0, without keeping state between calls.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V401toV40.UserAuth
    ''' <summary>V4.01 authentication settings to V4.0 through V5.3; the track setting is carried.</summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Of the two methods, only this one passes an extra argument, True, to the V53toV40 step.
        ''' dest travels ByRef, so a replacement made there reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.CAuthSetting, ByRef dest As V40.CAuthSetting) As V40.CAuthSetting
            Return Hub.V53toV40.UserAuth.CAuthSetting.ConvertItem(Hub.V401toV53.UserAuth.CAuthSetting.ConvertItem(source, New V53.CAuthSetting), dest, True)
        End Function

        ''' <summary>
        ''' Domain info takes no destination; the result is whatever the second step returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V401.Parameter.CActiveDirectoryDomainInfo) As V40.Parameter.CActiveDirectoryDomainInfo
            Return Hub.V53toV40.UserAuth.CAuthSetting.ConvertList(Hub.V401toV53.UserAuth.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
