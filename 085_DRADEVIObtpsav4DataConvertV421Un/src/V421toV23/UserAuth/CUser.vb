' Converts user data, user collections and their authentication-setting and counter parameters
' from v4.21 to v2.3 by chaining two converters. Every method calls the V421toV30 CUser converter
' first, producing a v3.0 object that is never exposed. It passes that object to the V30toV23
' CUser converter and returns the result unchanged. The methods are independent and share no
' state, so they can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V421toV23.UserAuth
	Public Class CUser
		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
			' A new v3.0 collection is built first and then turned into the returned v2.3
			' collection.
			Dim cUserInforV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(cUserInforV30)
		End Function

		''' <summary>CUserInfoCollectionオブジェクト変換</summary>
		''' <param name="sourceList">変換元CUserInfoCollection</param>
		''' <param name="destList">変換先CUserInfoCollection</param>
		''' <returns>変換されたユーザ数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			' destList and intStartIndex are not given to the first hop, which builds a whole new
			' v3.0 collection; only the V30toV23 MoveCollection uses them.
			Dim cUserInforV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(cUserInforV30, destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.UserAuth.CUserInfo, _
											ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo
			' Passing Nothing makes the first hop allocate its own v3.0 user object, and the
			' caller's dest, passed ByVal, reaches only the second hop.
			Dim cUserInforV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertItem(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(cUserInforV30, dest)
		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
														ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
			' dest is ByRef and forwarded unchanged to the second hop, so a replacement made there
			' reaches the caller only if that converter also takes it ByRef.
			Dim cAuthUserSettingV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(cAuthUserSettingV30, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
													ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
			' Counter conversions call the CUser converters, not the CTrack ones, even though the
			' parameter types are the same as those CTrack converts.
			Dim cTypeCounterV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(cTypeCounterV30, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
													ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
			Dim cSizeCounterV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(cSizeCounterV30, dest)
		End Function

	End Class
End Namespace
