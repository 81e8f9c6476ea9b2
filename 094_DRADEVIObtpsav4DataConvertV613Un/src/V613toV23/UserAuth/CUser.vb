' Converts V613 user information to the V23 model by passing it through the V613-to-V30 converter
' and then the V30-to-V23 converter from the V30 library. For collections, single users and auth
' user settings, the application options are given only to the first stage, and the V30-to-V23
' stage never receives them. The type and size counter conversions take no options at all.
Option Explicit On
Option Strict On

Imports Parameter613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports Parameter30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports Parameter23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V613toV23.UserAuth
	Public Class CUser

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V613toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			' destList and intStartIndex go only to the second stage, which moves the V30
			' collection built by CreateCollection into destList. Its integer result is returned
			' unchanged.
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(V613toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)
		End Function

		''' <summary>
		''' As in CTrack, dest is ByVal, so the converted user reaches the caller only as the return
		''' value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V613toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As Parameter613.CAuthUserSetting, ByRef dest As Parameter23.CAuthUserSetting, ByVal oAppOption As CAppOption) As Parameter23.CAuthUserSetting
			' v30 begins as Nothing, and it is the first stage's return value, not this variable,
			' that the V30-to-V23 stage converts.
			Dim v30 As Parameter30.CAuthUserSetting = Nothing

			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V613toV30.UserAuth.CUser.ConvertAuthUserSetting(source, v30, oAppOption), dest)
		End Function

		''' <summary>
		''' These counter conversions go through CUser's own converters rather than CTrack's,
		''' although both take the same parameter types.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As Parameter613.CTypeCounter, ByRef dest As Parameter23.CTypeCounter) As Parameter23.CTypeCounter
			Dim v30 As Parameter30.CTypeCounter = Nothing

			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V613toV30.UserAuth.CUser.ConvertTypeCounter(source, v30), dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As Parameter613.CSizeCounter, ByRef dest As Parameter23.CSizeCounter) As Parameter23.CSizeCounter
			Dim v30 As Parameter30.CSizeCounter = Nothing

			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V613toV30.UserAuth.CUser.ConvertSizeCounter(source, v30), dest)
		End Function

	End Class

End Namespace
