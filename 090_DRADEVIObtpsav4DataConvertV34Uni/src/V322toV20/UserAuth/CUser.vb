' Converts user information, user collections, authenticated-user settings, and type and size
' counters from the 3.22 object model to the 2.0 model. Each method passes the data through three
' converters in a fixed order: 3.22 to 4.0, then 4.0 to 2.3, then 2.3 to 2.0. Only the last stage
' sees a caller-supplied destination, and the earlier stages always get Nothing. The methods share
' no state and can be called in any order.
Option Explicit On
Option Strict On

Namespace V322toV20.UserAuth
	''' <summary>
	''' data conversion class
	''' </summary>
	Public Class CUser
		''' <summary>
		''' Create New UserInfoCollection from UserInfoCollection
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
			' The collection is materialised in 4.0 form and then in 2.3 form before the 2.0 stage
			' builds the result.
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
			' The inner CreateCollection converts 3.22 to 4.0 first. Its return value is passed
			' straight into the 4.0-to-2.3 CreateCollection.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList))
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(intermediate)
		End Function

		''' <summary>
		''' Move UserInfo to UserInfoCollcetion
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
										ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
										ByVal intStartIndex As Integer) As Integer
			' MoveCollection first builds a complete 2.3 collection with the two CreateCollection
			' stages, rather than moving items stage by stage.
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList))
			' Placement into destList at intStartIndex, and the Integer returned, both come from
			' the 2.3-to-2.0 MoveCollection. Because destList is ByRef, a collection it assigns is
			' seen by the caller.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(intermediate, destList, intStartIndex)
		End Function


		''' <summary>
		''' Convert UserInfo
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, _
										   ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) _
										As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
			' Both intermediate conversions get Nothing as their destination, so no caller object
			' is filled before the last stage.
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

			' dest is declared ByVal here, so a new object assigned to it by the 2.0 converter
			' does not reach the caller's variable. Only the return value carries that result.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(intermediate, dest)
		End Function

		''' <summary>
		''' Convert Auth User Setting
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
									As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
			' The 4.0 stage receives Nothing as its destination. The caller's dest is kept for the
			' last stage.
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
			' The 4.0 result feeds the 4.0-to-2.3 converter for authenticated-user settings, again
			' with no destination.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertAuthUserSetting(v4Data, Nothing)
			' dest is ByRef and forwarded ByRef, so a replacement object from the 2.0 stage
			' updates the caller's variable.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(intermediate, dest)
		End Function

		''' <summary>
		''' Convert TypeCounter
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
									   As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
			' These calls go to the CUser stage classes. CTrack has a ConvertTypeCounter with
			' identical parameter types that uses the CTrack stages, so changing one does not
			' change the other.
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertTypeCounter(v4Data, Nothing)
			' The returned counter is whatever the 2.0 stage returns. dest is passed ByRef, so it
			' may also be replaced.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(intermediate, dest)
		End Function

		''' <summary>
		''' Convert Size Counter
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
									   As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
			' Size counters follow the same route through the CUser stage classes. The CTrack
			' method with the same signature is independent of this one.
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertSizeCounter(v4Data, Nothing)
			' dest is forwarded ByRef to the 2.0 stage, so an object assigned there reaches the
			' caller.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(intermediate, dest)
		End Function
	End Class
End Namespace
