' Exposes the V2.3-to-V4.1 conversions for user-auth user data by forwarding each call unchanged
' to the same-named shared method of V23toV41.UserAuth.CUser in the V4.1 convert library, which
' holds all the conversion logic. It covers collection creation, copying into an existing list
' from a start index, single-item conversion and the auth-user-setting and counter parameter
' conversions.
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V23toV41.UserAuth
	Public Class CUser

		Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
			' The full qualification is required, since an unqualified CUser here would bind to
			' this same class and recurse endlessly.
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' destList stays ByRef through the call, so a collection the called method creates or
		''' replaces reaches the caller; the returned Integer is passed back untouched.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
		End Function


		''' <summary>
		''' dest is ByVal here, so only the return value carries a destination object built by the
		''' called method.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV41.Device.UserAuth.CUserInfo) As v4.DataObjectV41.Device.UserAuth.CUserInfo
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertItem(source, dest)
		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
		End Function


	End Class

End Namespace
