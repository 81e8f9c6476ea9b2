' Converts V23 authentication settings to V30: ConvertItem handles the whole authentication
' setting and ConvertList the Active Directory domain information, both by forwarding the same
' arguments to the v3 library's V23toV30 converter.
Namespace V23toV30.UserAuth
''' <summary>
''' 認証設定
''' </summary>
Public Class CAuthSetting
#Region "変換処理"
    ''' <summary>
    ''' AuthSetting
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                      , ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' List to List
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function
#End Region

End Class
End Namespace
