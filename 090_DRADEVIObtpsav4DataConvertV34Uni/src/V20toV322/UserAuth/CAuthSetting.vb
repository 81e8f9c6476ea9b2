' Converts V2.0 authentication settings and Active Directory domain info to V3.22 by chaining the
' V20toV23, V23toV40 and V40toV322 CAuthSetting converters and returning the last one's result
' directly. Only the final call receives the caller's dest; the earlier calls get Nothing, and
' each returned object is handed on to the next.
Namespace V20toV322.UserAuth
Public Class CAuthSetting

#Region "Public Method"

    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As v4.DataObjectV322.Device.UserAuth.CAuthSetting) _
                                                 As v4.DataObjectV322.Device.UserAuth.CAuthSetting

        Dim destV40 As v4.DataObjectV40.Device.UserAuth.CAuthSetting
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        destV40 = v4.DataConvertV34.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(destV23, Nothing)

        Return v4.DataConvertV34.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(destV40, dest)

    End Function
    ''' <summary>
    ''' Both intermediate ConvertList calls take a destination argument, unlike the IP filtering and
    ''' weekly timer list methods, and each is given Nothing here.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                             ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                             As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim destV40 As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)

        destV40 = v4.DataConvertV34.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(destV23, Nothing)

        Return v4.DataConvertV34.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(destV40, dest)

    End Function
#End Region

End Class
End Namespace
