Option Strict On 
Option Explicit On 

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports v2_23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v2_23_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
	''' <summary>
	''' Conversion Class
	''' </summary>
	''' <remarks>
	''' This class is to convert the older version of class to the newer version of class.
	''' </remarks>
	Public Class CUser
		''' <summary>
		''' Create UserInfoCollection
		''' </summary>
		''' <param name="sourceList">Source data</param>
		''' <returns>New collection created from converted UserInfo</returns>
		Public Shared Function CreateCollection( _
					ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

			'objectV23
			Dim objectV23 As v2_23.CUserInfoCollection = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

			'objectV30
			Return V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(objectV23)

		End Function

		''' <summary>
		''' Move UserInfoCollection
		''' </summary>
		''' <param name="sourceList">Source data</param>
		''' <param name="destList">Destination data</param>
		''' <param name="intStartIndex">Start index</param>
		''' <returns>Next index</returns>
		Public Shared Function MoveCollection( _
					ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
					ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

			'objectV23
			Dim objectV23 As v2_23.CUserInfoCollection = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

			' The V2.0 list is never moved directly. It is first rebuilt as a new V2.3 collection,
			' and only that intermediate collection is moved into destList. The V20toV23 step has
			' to run first because the V23toV30 method only accepts V2.3 types. destList is passed
			' ByRef, so the V23toV30 step may replace the caller's reference. intStartIndex is
			' passed on unchanged, and the returned next index comes from the V23toV30 step.
			' Callers that move several lists into one destination should pass each return value
			' as the next start index. Every other method in this class follows the same two-step
			' route, V2.0 to V2.3 to V3.0. Each passes Nothing as the intermediate destination, so
			' only the caller's dest reaches the final V3.0 conversion.
			Return V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(objectV23, destList, intStartIndex)

		End Function

		''' <summary>
		''' Convert UserInfo
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted UserInfo</returns>
		Public Shared Function ConvertItem( _
					ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
					ByVal dest As CUserInfo) As CUserInfo

			'objectV23
			Dim objectV23 As v2_23.CUserInfo = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)

			'objectV30
			Return V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(objectV23, dest)

		End Function

		''' <summary>
		''' Convert AuthUserSetting
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted AuthUserSetting</returns>
		Public Shared Function ConvertAuthUserSetting( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
					ByRef dest As CAuthUserSetting) As CAuthUserSetting

			'objectV23
			Dim objectV23 As v2_23_Param.CAuthUserSetting = _
			 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

			'objectV30
			Return V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objectV23, dest)

		End Function

		''' <summary>
		''' Convert TypeCounter
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted TypeCounter</returns>
		Public Shared Function ConvertTypeCounter( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
					ByRef dest As CTypeCounter) As CTypeCounter

			'objectV23
			Dim objectV23 As v2_23_Param.CTypeCounter = _
			 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

			'objectV30
			Return V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objectV23, dest)

		End Function

		''' <summary>
		''' Convert SizeCounter
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted SizeCounter</returns>
		Public Shared Function ConvertSizeCounter( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
					ByRef dest As CSizeCounter) As CSizeCounter

			'objectV23
			Dim objectV23 As v2_23_Param.CSizeCounter = _
			 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

			'objectV30
			Return V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objectV23, dest)

		End Function

	End Class
End Namespace
