' Converts user-authentication user records and their parameter objects from V23 to V40 by passing
' them through the V30 model. Every method calls the V23-to-V30 converter first, then the
' V30-to-V40 converter with that intermediate result. The caller's destination objects are seen
' only by the second stage. The class holds no fields, so nothing is shared between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV40.UserAuth
	Public Class CUser

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

			' The V30 list built here is temporary; only the V40 collection made from it by the
			' second stage is returned.
			Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(tempList)

		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
									   , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection _
									   , ByVal intStartIndex As Integer) As Integer

			' The full source list is converted to V30 before the move starts. The count or index
			' the V30-to-V40 MoveCollection returns is passed back unchanged, and because destList
			' is ByRef, that stage can swap the caller's collection.
			Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(tempList, destList, intStartIndex)

		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo _
									   , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo

			' The first stage gets Nothing as its target and so creates the V30 user itself. dest
			' is ByVal, so any object the second stage creates in its place is visible to the
			' caller only as the return value.
			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(tempValue, dest)

		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
										ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

			Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
			' The intermediate V30 setting has no prior object, so the V23-to-V30 stage must build
			' it. The caller's dest reaches only the V30-to-V40 stage, which receives it ByRef.
			Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(tempValue, dest)

		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

			Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
			' This is the same order as ConvertAuthUserSetting, applied to the user type counter.
			Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(tempValue, dest)

		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

			Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
			' This is the same order again for the size counter, with a fresh V30 intermediate on
			' each call.
			Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(tempValue, dest)

		End Function

	End Class
End Namespace
