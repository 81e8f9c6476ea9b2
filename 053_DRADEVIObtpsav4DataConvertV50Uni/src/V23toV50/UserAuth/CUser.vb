' Converts user-authentication user records and their parameters from the V23 object model to V50
' by routing each value through the V23-to-V30 converter and then the V30-to-V50 converter. The
' application option object, oAppOption, is handed only to the second stage, on the methods that
' take it, and the V23-to-V30 stage never sees it. Each call is self-contained: the V30 value is a
' local that is dropped once the V50 result is returned.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV50.UserAuth
	Public Class CUser

		''' <summary>
		''' Converts the whole list in two passes, and oAppOption is given only to the V30-to-V50
		''' pass.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
			Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(intermediate, oAppOption)
		End Function

		''' <summary>
		''' The full sourceList becomes a temporary V30 collection first. destList, intStartIndex
		''' and oAppOption go only to the second stage, whose Integer result is returned unchanged.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(intermediate, destList, intStartIndex, oAppOption)
		End Function

		''' <summary>
		''' The V30 stage gets Nothing as its destination, so dest is used only by the V30-to-V50
		''' step. Since dest is ByVal, callers must take the returned object.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
			Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
			Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(intermediate, dest, oAppOption)
		End Function

		''' <summary>
		''' Same chain for the authentication user setting. dest is ByRef and is forwarded to the
		''' last stage together with oAppOption.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
		 ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
			Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
			Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(intermediate, dest, oAppOption)
		End Function

		''' <summary>
		''' Uses the CUser converters of both stages, not the CTrack ones, for the same counter
		''' types, and neither stage here takes oAppOption.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
			Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(intermediate, dest)
		End Function
		''' <summary>
		''' Size counters take the same CUser-only route, with Nothing as the V30 destination.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
			Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(intermediate, dest)
		End Function
	End Class
End Namespace
