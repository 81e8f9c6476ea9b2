' Converts v3.0 user-auth settings and Active Directory domain info to v2.0. It first runs this
' library's V30toV23 converter, then runs the v2.3 library's V23toV20 converter on that
' intermediate.
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V30toV20.UserAuth
	Public Class CAuthSetting
		Public Sub New()
			' Utility class
		End Sub

		Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
            ByRef dest As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
        As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
			' The local v2 hides the v2 namespace, so the next call needs the full syrivo.psa.v2
			' path.
			Dim v2 As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
			' dest is forwarded as received, even when it is Nothing, so creating or filling it is
			' left to the V23toV20 step.
			ConvertItem = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v2, dest)
		End Function

		Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Like ConvertItem, this goes through a v2.3 intermediate, but it takes no
			' destination.
			Dim v2 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
			ConvertList = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v2)
		End Function
	End Class
End Namespace
