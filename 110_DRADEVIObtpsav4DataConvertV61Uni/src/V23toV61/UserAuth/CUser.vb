' Converts user-authentication user data, authentication user settings and the type and size
' counters from the V23 model to the V61 model in two steps. The V23-to-V30 CUser of
' DataConvertV30 builds a V30 intermediate, and the matching V30-to-V61 CUser turns it into the
' V61 result. The application option object travels only to the second step, so any choice that
' depends on it is made while producing V61. The counter conversions take no option in either
' step. Each call is independent, keeps no state, and returns the second step's result unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V23toV61.UserAuth

	Public Class CUser

#Region "Create Collection"

		''' <summary>
		''' The V23 list is converted as a whole, without oAppOption. The option is handed only to
		''' the V30-to-V61 CreateCollection, together with the intermediate list.
		''' </summary>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV61.Device.UserAuth.CUserInfoCollection

			Dim v30UserInfoCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CUser.CreateCollection(v30UserInfoCollection, oAppOption)

		End Function

#End Region

#Region "Move Collection"

		Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, _
														ByVal intStartIndex As Integer, _
														ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer


			' The full source list is converted first, whatever intStartIndex is. The index,
			' destList and oAppOption are then forwarded only to the V30-to-V61 MoveCollection,
			' whose Integer result is returned as is.
			Dim v30UserInfoCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)


			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CUser.MoveCollection(v30UserInfoCollection, destList, intStartIndex, oAppOption)

		End Function
#End Region

#Region "Convert Item"

		''' <summary>
		''' dest is ByVal, so a new object assigned inside the conversion cannot replace the
		''' caller's variable; read the returned V61 user instead. The intermediate V30 user is
		''' built with Nothing as destination and without oAppOption.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV61.Device.UserAuth.CUserInfo, _
													 ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV61.Device.UserAuth.CUserInfo

			Dim v30UserInfo As v3.DataObjectV30.Device.UserAuth.CUserInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)


			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CUser.ConvertItem(v30UserInfo, dest, oAppOption)

		End Function
#End Region

#Region "AuthUserSetting"

		''' <summary>
		''' Authentication user settings take the same path, and both oAppOption and the ByRef dest
		''' go only to the V30-to-V61 step.
		''' </summary>
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
																ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

			Dim v23Setting As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source

			Dim v30Setting As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

			v30Setting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v23Setting, Nothing)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CUser.ConvertAuthUserSetting(v30Setting, dest, oAppOption)

		End Function

#End Region

#Region "TypeCounter"

		''' <summary>
		''' Counters here go through the CUser converters of both steps, not the CTrack ones, even
		''' though the parameter types are the same as in the V23-to-V61 CTrack class. A change to
		''' counter handling may therefore be needed in both paths.
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter

			Dim v23Counter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source

			Dim v30Counter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

			v30Counter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v23Counter, Nothing)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CUser.ConvertTypeCounter(v30Counter, dest)

		End Function

#End Region

#Region "SizeCounter"

		''' <summary>
		''' Size counters follow the type-counter path: V23 to V30 with Nothing as destination, then
		''' V30 to V61 into dest.
		''' </summary>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter

			Dim v23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source

			Dim v30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

			v30SizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v23SizeCounter, Nothing)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CUser.ConvertSizeCounter(v30SizeCounter, dest)

		End Function

#End Region

	End Class

End Namespace
