' Converts V23 authentication settings and Active Directory domain information to V53 by first
' converting to V30 through the v3 library with Nothing as the V30 destination, then passing the
' result and the caller's dest to the V30toV53 converter.
Namespace V23toV53.UserAuth
''' <summary>
''' 認証設定
''' </summary>
Public Class CAuthSetting
#Region "変換処理"
    ''' <summary>
    ''' AuthSetting
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                      , ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting _
                                      , ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
        Dim tmpsource = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        ' IsMonochrom goes only to the V30-to-V53 step; the V23-to-V30 step takes no such flag.
        Return V30toV53.UserAuth.CAuthSetting.ConvertItem(tmpsource, dest, IsMonochrom)
    End Function

    ''' <summary>
    ''' List to List
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                     , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim wItem = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        ' Unlike ConvertItem, no monochrome flag is passed to either stage here.
        Return V30toV53.UserAuth.CAuthSetting.ConvertList(wItem, dest)
    End Function


#End Region


End Class
End Namespace
