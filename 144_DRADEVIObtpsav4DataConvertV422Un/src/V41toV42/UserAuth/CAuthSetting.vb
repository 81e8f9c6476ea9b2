' Exposes the V41-to-V42 user authentication setting conversion under this assembly's namespace.
' Each call is forwarded unchanged to the same-named class in the DataConvertV42 converter, which
' does the actual field mapping.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV42.UserAuth
Namespace V41toV42.UserAuth

	''' <summary>
	''' UserAuth.AuthSettingを次バージョンへ変換する
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSettingの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるUserAuth.AuthSetting</param>
        ''' <param name="dest">変換先となるUserAuth.AuthSetting</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            ' The result is whatever the DataConvertV42 converter returns. dest is passed on by
            ' reference, so the caller's variable changes only if that method also takes it ByRef.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function
	End Class
End Namespace
