' Converts V53 user-authentication settings to V23 in two steps. The V53toV30 converter runs
' first, then the V30toV23 converter; the V30 object exists only as a local intermediate.
Imports DRADEVIO.bt.psa

Namespace V53toV23.UserAuth
'2013.04.16 ***** START V53toV23 2013.04.16 *****
    ''' <summary>
    ''' V53toV23
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Only the first stage gets IsNeedTrack, and it is given Nothing as its destination. The
        ''' caller's dest goes only to the V30-to-V23 stage, whose result is returned as is.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' The Active Directory domain info takes the same two-stage chain. No destination or flag
        ''' is passed to either stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV30List As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(oTmpV30List)

        End Function

    End Class
'2013.04.16 *****  END  V53toV23 2013.04.16 *****
End Namespace
