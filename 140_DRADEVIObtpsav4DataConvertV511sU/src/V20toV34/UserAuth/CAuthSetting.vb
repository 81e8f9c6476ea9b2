' Converts v2.0 user-authentication settings and Active Directory domain info to v3.4 by running
' each through the V20toV23, V23toV30 and V30toV34 converters in that order. Each step's result is
' the next step's input. The caller's dest reaches only the V30toV34 step.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace V20toV34.UserAuth
    ''' <summary>
	''' CAuthSettingオブジェクトに対してのコンバートを実行する
	''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Converts one authentication-settings object. The v2.3 and v3.0 locals start as Nothing
        ''' and are replaced by each step's return value.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                ByRef dest As v4.DataObjectV34.Device.UserAuth.CAuthSetting) As v4.DataObjectV34.Device.UserAuth.CAuthSetting
            Dim v23AuthSetting As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim v30AuthSetting As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            v23AuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, v23AuthSetting)
            v30AuthSetting = V23toV30.UserAuth.CAuthSetting.ConvertItem(v23AuthSetting, v30AuthSetting)
            Return UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(v30AuthSetting, dest)
        End Function

        ''' <summary>
        ''' Despite its name, this method takes and returns a single CActiveDirectoryDomainInfo, not
        ''' a collection. It chains the ConvertList method of each step's CAuthSetting converter.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v23DomainInfo As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim v30DomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            v23DomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, v23DomainInfo)
            v30DomainInfo = V23toV30.UserAuth.CAuthSetting.ConvertList(v23DomainInfo, v30DomainInfo)
            Return UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(v30DomainInfo, dest)
        End Function

    End Class

End Namespace
