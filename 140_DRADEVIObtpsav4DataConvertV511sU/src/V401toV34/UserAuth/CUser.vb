' Converts V401 user records to V34 by forwarding every call unchanged to the method of the same
' name in the DataConvertV401 V401toV34 CUser class. The collection-level calls either create a
' new V34 user collection or work on a caller-supplied one from a given start index. The
' item-level calls convert a single user, its authentication user setting, and its per-type and
' per-size counter parameters.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34


Namespace V401toV34.UserAuth
	Public Class CUser

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection) As DataObjectV34.Device.UserAuth.CUserInfoCollection

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CUser.CreateCollection(sourceList)

		End Function


		''' <summary>
		''' destList is ByRef and intStartIndex is ByVal, and both are forwarded as received. The
		''' Integer returned is the delegated method's own result.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		''' dest is ByVal here, unlike in the parameter converters below, so the caller's variable
		''' cannot be replaced. The converted user comes back as the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo) As DataObjectV34.Device.UserAuth.CUserInfo

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CUser.ConvertItem(source, dest)

		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CUser.ConvertTypeCounter(source, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CUser.ConvertSizeCounter(source, dest)
		End Function

	End Class
End Namespace
