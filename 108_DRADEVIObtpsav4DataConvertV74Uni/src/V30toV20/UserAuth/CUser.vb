' Converts user records, and their authentication settings and counters, from V30 to V20. Each
' method runs the V30-to-V23 converter with no destination, then gives that intermediate result
' and the caller's destination to the V23-to-V20 converter. No state is shared between calls.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV20.UserAuth
	Public Class CUser

#Region "Method"

		Public Shared Function CreateCollection(ByVal sourceList As V30.Device.UserAuth.CUserInfoCollection) As V20.Device.UserAuth.CUserInfoCollection
			Return V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' The full source collection is converted to V23 before the entries are moved into
		''' destList starting at intStartIndex. The integer returned is the V23-to-V20 stage's
		''' result.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V30.Device.UserAuth.CUserInfoCollection, ByRef destList As V20.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			Return V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' With dest passed ByVal, the caller sees any object created in its place only through the
		''' return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CUserInfo, ByVal dest As V20.Device.UserAuth.CUserInfo) As V20.Device.UserAuth.CUserInfo
			Return V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' dest is ByRef here and in both counter methods, so an object assigned by the second
		''' stage is written back to the caller.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As V30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V20.Device.UserAuth.Parameter.CAuthUserSetting) As V20.Device.UserAuth.Parameter.CAuthUserSetting
			Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As V30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CTypeCounter) As V20.Device.UserAuth.Parameter.CTypeCounter
			Return V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As V30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CSizeCounter) As V20.Device.UserAuth.Parameter.CSizeCounter
			Return V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
		End Function
#End Region
	End Class

End Namespace
