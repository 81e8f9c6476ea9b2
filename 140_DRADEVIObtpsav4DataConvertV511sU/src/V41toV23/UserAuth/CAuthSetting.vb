' Converts V41 authentication settings and their Active Directory domain information into the
' DataObjectV23 user-auth types. Both methods pass their arguments unchanged to
' UnityToUnity.V41toV23.UserAuth.CAuthSetting and return its result.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V41toV23.UserAuth

    ''' <summary>
    ''' クラス名:CAuthSetting
    ''' 内容:認証設定変換クラス 
    ''' 備考:【V68040】
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' The V23 type is named in full because the bare CAuthSetting here would mean this wrapper
        ''' class.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite the name, this method takes and returns a single CActiveDirectoryDomainInfo
        ''' object and has no dest parameter.
        ''' </summary>
        Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class
End Namespace
