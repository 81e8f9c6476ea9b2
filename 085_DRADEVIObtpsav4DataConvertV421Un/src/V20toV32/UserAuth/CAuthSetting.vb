' Converts v2 user-authentication settings and Active Directory domain info into their V32 forms
' by nesting three converters: V20toV23, then V23toV30, then V30toV32. The innermost call runs
' first, and each stage's result becomes the next stage's source. The first two stages get Nothing
' as their destination and are used only as input to the next stage. Only the final stage receives
' the caller's dest.
Imports PRINTAUTH = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DESTAUTH = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Namespace V20toV32.UserAuth
	Public Class CAuthSetting
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
			' The caller gets back whatever the V30toV32 stage returns for dest.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
		End Function


		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Domain info takes the same three-stage route, and dest again reaches only the last
			' stage.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace
