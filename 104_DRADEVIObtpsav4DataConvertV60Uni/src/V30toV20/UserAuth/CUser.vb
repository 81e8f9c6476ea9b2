Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V30toV20.UserAuth
	''' <summary>
	''' Converts V30 user authentication data to V20 in two steps: V30 to V23 in this library, then
	''' V23 to V20 in the V23 converter. No field is mapped directly in this class, so any change to
	''' a mapping belongs in one of those two steps.
	''' </summary>
	Public Class CUser

#Region "Create Object"

		''' <summary>
		''' Create the V20 UserInfoCollection from V30 UserInfoCollection
		''' </summary>
		''' <param name="sourceList">The UserInfoCollection to be converted.</param>
		''' <returns>The V20 UserInfoCollection.</returns>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V20 of Unity.
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
			' The V23 collection is only an intermediate. It is built fresh on each call and is
			' not kept after the V20 result is returned.
			Dim ObjTemp As DataObjectV23.Device.UserAuth.CUserInfoCollection
			ObjTemp = V30toV23.UserAuth.CUser.CreateCollection(sourceList)

			' the version is V23 in V20.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(ObjTemp)
		End Function

		''' <summary>
		''' Convert a List of UserInfo object from DataObjectV30 to DataObjectV20 object of Unity
		''' </summary>
		''' <param name="sourceList">The list of UserInfo object to be converted</param>
		''' <param name="destList">The list of UserInfo object to store the converted: DataObjectV20</param>
		''' <param name="intStartIndex">The location to start convert in destList.</param>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V20 of Unity.
		''' </remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
						  ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
						  ByVal intStartIndex As Integer) As Integer

			' Convert now
			Dim ObjTemp As DataObjectV23.Device.UserAuth.CUserInfoCollection
			' The whole source list is first converted into a new V23 collection. Only the second
			' step writes into destList, starting at intStartIndex.
			ObjTemp = V30toV23.UserAuth.CUser.CreateCollection(sourceList)

			' the version is V23 in V20.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(ObjTemp, destList, intStartIndex)

		End Function

#End Region

#Region "CopyObject"

		''' <summary>
		''' Convert a UserInfo Item from DataObjectV30 to  DataObjectV20 object of Unity 
		''' </summary>
		''' <param name="source">The UserInfo Item to be converted: DataObjectV30</param>
		''' <param name="dest">The resulting UserInfo Item, DataObjectV20</param>
		Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
			' dest is passed ByVal, so the caller's variable is never replaced here. Use the
			' returned object.
			Dim ObjTemp As DataObjectV23.Device.UserAuth.CUserInfo
			' Nothing is passed so the first step makes its own V23 item. The caller's dest is
			' used only in the V23 to V20 step.
			ObjTemp = V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)


			' the version is V23 in V20.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(ObjTemp, dest)
		End Function

		''' <summary>
		''' Convert Authentication function User setting to V20 from V30.
		''' </summary>
		''' <param name="source">The source UserSetting object to be Converted</param>
		''' <param name="dest">The destination UserSetting to convert the resulting data to</param>
		''' <returns>The Resulting UserSetting object</returns>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V20 of Unity.
		''' </remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
			Dim objTemp1 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
			objTemp1 = source
			Dim ObjTemp As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
			' Nothing lets the V30 to V23 step create the intermediate setting. The caller's dest
			' is handed only to the second step.
			ObjTemp = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objTemp1, Nothing)


			' the version is V23 in V20.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(ObjTemp, dest)
		End Function

		''' <summary>
		''' Convert TypeCounter Setting to V20 from V30.
		''' </summary>
		''' <param name="source">The source TypeCounter object to be Converted</param>
		''' <param name="dest">The destination TypeCounter to convert the resulting data to</param>
		''' <returns>The Resulting TypeCounter object</returns>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V20 of Unity.
		''' </remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
			Dim objTemp1 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			objTemp1 = source
			Dim ObjTemp As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
			' As with the user setting, the V23 counter is created by the first step and dest is
			' used only by the second.
			ObjTemp = V30toV23.UserAuth.CUser.ConvertTypeCounter(objTemp1, Nothing)


			' the version is V23 in V20.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(ObjTemp, dest)
		End Function

		''' <summary>
		''' Convert SizeCounter Setting to V20 from V30.
		''' </summary>
		''' <param name="source">The source SizeCounter object to be Converted</param>
		''' <param name="dest">The destination SizeCounter to convert the resulting data to</param>
		''' <returns>The Resulting SizeCounter object</returns>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V20 of Unity.
		''' </remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
			Dim objTemp1 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			objTemp1 = source
			Dim ObjTemp As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
			' Same two-step order as the type counter. The V23 size counter exists only between
			' the two calls.
			ObjTemp = V30toV23.UserAuth.CUser.ConvertSizeCounter(objTemp1, Nothing)


			' the version is V23 in V20.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(ObjTemp, dest)
		End Function


#End Region

	End Class
End Namespace
