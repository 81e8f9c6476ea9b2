' Converts user authentication settings and the Active Directory domain list from V421 down to
' V20. Each value passes through V421toV30 and V30toV23 in this assembly, then V23toV20 in the v2
' DataConvertV23 converter, innermost call first.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV20.UserAuth
Namespace V421toV20.UserAuth

	''' <summary>
	''' UserAuth.AuthSettingを前バージョンへ変換する
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting
		''' <summary>
		''' CAuthSettingの変換を行う
		''' </summary>
		''' <param name="source">変換元となるUserAuth.AuthSetting</param>
		''' <param name="dest">変換先となるUserAuth.AuthSetting</param>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
			' The V30 and V23 stages get Nothing as destination, so only the final V23toV20 step
			' receives the caller's ByRef dest.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
		End Function

        ''' <summary>
        ''' Active DirectoryのListの変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元となるUserAuth.AuthSetting.ActiveDirectory.DomainInfolist</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain list takes the same three ConvertList stages with no destination. The
            ' returned V20 list is whatever the last stage produces.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.UserAuth.CAuthSetting.ConvertList(sourceList)))
        End Function
	End Class
End Namespace
