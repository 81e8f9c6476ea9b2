' Converts user-authentication settings and Active Directory domain information from V30 to V20.
' Each value passes through a temporary V23 object, using the V30-to-V23 converter and then the
' V23-to-V20 converter.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V30toV20.UserAuth
	Public Class CAuthSetting

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _
									   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
								   ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

			' The V23 target starts as Nothing, so the first hop creates the intermediate. The
			' caller's ByRef dest is used only by the final hop.
			Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, tempDest)

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tempValue, dest)

		End Function

		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
		As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tempList)

		End Function

	End Class
End Namespace
