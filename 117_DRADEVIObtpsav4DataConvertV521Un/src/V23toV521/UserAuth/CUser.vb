' Converts user information from V23 to V521: user collections, single users, authentication user
' settings, and type and size counters. Each method converts V23 to V30 first, then V30 to V521.
' The app options use the V2 plugin interface type and go only to the second step. Only the
' collection, user and auth-user-setting methods take them; the counter methods take no options.
Imports CUserInfoV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
Imports CUserInfoCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
Imports DataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Imports CUserInfoV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
Imports CUserInfoCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
Imports DataV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser

Imports CUserInfoV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
Imports CUserInfoCollectionV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection
Imports DataV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser

Namespace V23toV521.UserAuth
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.UserAuth.CUser
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CUser
		''' <summary>
		''' Create Collection from V23 to V521
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollectionV23, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollectionV52
			Dim CUserListV30 As CUserInfoCollectionV30
			Dim CUserListV52 As CUserInfoCollectionV52

			' The first step is called without the app options; they are passed only to the
			' V30-to-V521 step.
			CUserListV30 = V23toV30Convert.CreateCollection(sourceList)

			' The returned V521 collection comes wholly from the second step, and the V30 list is
			' not kept.
			CUserListV52 = V30toV52Convert.CreateCollection(CUserListV30, oAppOption)

			Return CUserListV52
		End Function

		''' <summary>
		''' Move Collection from V23 to V521
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollectionV23, ByRef destList As CUserInfoCollectionV52, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Dim CUserListV30 As CUserInfoCollectionV30

			' The whole source list is converted to V30 before anything is moved. The V30-to-V521
			' step then receives the complete list with destList, intStartIndex and the options,
			' and its integer result is returned unchanged.
			CUserListV30 = V23toV30Convert.CreateCollection(sourceList)

			Return V30toV52Convert.MoveCollection(CUserListV30, destList, intStartIndex, oAppOption)

		End Function

		''' <summary>
		''' Convert Item from V23 to V521
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As CUserInfoV23, ByVal dest As CUserInfoV52, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoV52
			Dim oUserV23 As CUserInfoV23 = source
			Dim oUserV30 As CUserInfoV30

			' dest is ByVal here, so if the second step creates a new object, only the returned
			' value carries it back to the caller.
			oUserV30 = V23toV30Convert.ConvertItem(oUserV23, Nothing)
			Return V30toV52Convert.ConvertItem(oUserV30, dest, oAppOption)
		End Function

		''' <summary>
		''' Convert Auth User Setting from V23 to V521
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataV23.Parameter.CAuthUserSetting, ByRef dest As DataV52.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataV52.Parameter.CAuthUserSetting
			Dim oAuthUserSettingV23 As DataV23.Parameter.CAuthUserSetting = source
			Dim oAuthUserSettingV30 As DataV30.Parameter.CAuthUserSetting

			' The V30 value comes only from this converter's return, since Nothing is passed as
			' its destination; the options are needed only in the final step.
			oAuthUserSettingV30 = V23toV30Convert.ConvertAuthUserSetting(oAuthUserSettingV23, Nothing)
			Return V30toV52Convert.ConvertAuthUserSetting(oAuthUserSettingV30, dest, oAppOption)
		End Function

		''' <summary>
		''' Convert Type Counter from V23 to V521
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataV23.Parameter.CTypeCounter, ByRef dest As DataV52.Parameter.CTypeCounter) As DataV52.Parameter.CTypeCounter
			Dim oTypeCounterV23 As DataV23.Parameter.CTypeCounter = source
			Dim oTypeCounterV30 As DataV30.Parameter.CTypeCounter

			' Type counters take no app options at either step.
			oTypeCounterV30 = V23toV30Convert.ConvertTypeCounter(oTypeCounterV23, Nothing)
			Return V30toV52Convert.ConvertTypeCounter(oTypeCounterV30, dest)

		End Function

		''' <summary>
		''' Convert Size Counter from V23 to V521
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataV23.Parameter.CSizeCounter, ByRef dest As DataV52.Parameter.CSizeCounter) As DataV52.Parameter.CSizeCounter
			Dim oSizeCounterV23 As DataV23.Parameter.CSizeCounter = source
			Dim oSizeCounterV30 As DataV30.Parameter.CSizeCounter

			' Size counters work the same way. dest is forwarded ByRef to the second step, so the
			' caller's variable reflects whatever that step assigns.
			oSizeCounterV30 = V23toV30Convert.ConvertSizeCounter(oSizeCounterV23, Nothing)

			Return V30toV52Convert.ConvertSizeCounter(oSizeCounterV30, dest)

		End Function
	End Class
End Namespace
