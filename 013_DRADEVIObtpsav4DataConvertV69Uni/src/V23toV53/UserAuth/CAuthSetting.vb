' Converts V23 authentication settings and Active Directory domain info to V53 by converting to
' V30 first and then from V30 to V53, using the caller's ByRef dest only in the second stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53.UserAuth

    ''' <summary>
    ''' authsetting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrom is not taken by the v2-to-v3 stage and is passed only to the v3-to-v4
        ''' converter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim v23Source As v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim v30Item As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(v30Item, dest, IsMonochrom)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v23Source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' As in ConvertItem, the first stage starts from a Nothing v3 target, and only the v3
            ' domain info it returns feeds the second stage.
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(v30Item, dest)
        End Function

    End Class

End Namespace
