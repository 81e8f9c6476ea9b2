Namespace V23toV322.UserAuth

	Public Class CUser
		''' <summary>
		''' Convert CUserInfoCollection object from V23 to V322
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
			' A new V322 collection is built from an intermediate V40 collection. There is no
			' destination parameter, so the return value is the only output.
			Return V40toV322.UserAuth.CUser.CreateCollection(V23toV40.UserAuth.CUser.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' Move data from V23 object to V322 object
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			' The V23 list is first copied into a new V40 collection, which is then moved into
			' destList from intStartIndex. The return value comes unchanged from V40toV322.
			Return V40toV322.UserAuth.CUser.MoveCollection(V23toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' Convert CUserInfo object from V23 to V322
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
			' dest is ByVal here, unlike the other methods. If the inner step replaces the object,
			' the caller sees it only through the return value.
			Return V40toV322.UserAuth.CUser.ConvertItem(V23toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' Convert class CAuthUserSetting from V23 to V322
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
			' The V40 step gets Nothing as its destination, and dest is passed only to the
			' V40toV322 step.
			Return V40toV322.UserAuth.CUser.ConvertAuthUserSetting(V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

		End Function

		''' <summary>
		''' Convert class CTypeCounter from V23 to V322
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
			' CTrack has a method with the same signature that goes through the CTrack converters.
			' This one uses the CUser converters at both steps.
			Return V40toV322.UserAuth.CUser.ConvertTypeCounter(V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
		End Function

		''' <summary>
		''' Convert class CSizeCounter from V23 to V322
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
			' CTrack.ConvertSizeCounter takes the same types but goes through the CTrack
			' converters. This one uses the CUser converters at both steps.
			Return V40toV322.UserAuth.CUser.ConvertSizeCounter(V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

		End Function

	End Class

End Namespace
