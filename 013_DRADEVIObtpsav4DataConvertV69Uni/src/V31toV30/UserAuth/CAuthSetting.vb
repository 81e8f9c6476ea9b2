' Forwards V31-to-V30 authentication-setting conversion to the v3 DataConvertV31 library:
' ConvertItem handles the whole setting and ConvertList handles Active Directory domain
' information. Arguments and results pass through unchanged.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.UserAuth

	Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定のDataConvert処理
        ''' </summary>
        ''' <param name="source">変換元CAuthSetting</param>
        ''' <param name="dest">変換先CAuthSetting</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is handed over as received, so whether a new object is created when it is
            ' Nothing is decided by the library.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function 'ConvertItem

        ''' <summary>
        ''' CActiveDirectoryDomainInfoの変換処理
        ''' </summary>
        ''' <param name="source">変換元CActiveDirectoryDomainInfo</param>
        ''' <returns>変換先CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Takes a CActiveDirectoryDomainInfo and returns its V30 counterpart straight from the
			' library.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
		End Function
	End Class 'CAuthSetting
End Namespace
