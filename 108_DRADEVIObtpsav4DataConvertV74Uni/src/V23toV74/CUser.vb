' Converts user-authentication data from the V23 object model to V74 in two stages, with no
' V23-to-V74 mapping of its own. Each method first runs the matching V23-to-V30 converter, then
' hands that intermediate V30 object to the V30-to-V74 converter, which fills the caller's
' destination. No state is shared between calls, so the methods can be used in any order. The
' application options reach only the second stage, and only where that stage accepts them.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V23toV74
	Namespace UserAuth
		Public Class CUser

#Region "Method"

			Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
				Return V30toV74.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
			End Function

			''' <summary>
			''' The entire source list is first turned into a new V30 collection, and only then
			''' moved into destList from intStartIndex. The count returned is whatever the
			''' V30-to-V74 stage reports. Because destList is ByRef, a collection that stage assigns
			''' reaches the caller.
			''' </summary>
			Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
				Return V30toV74.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
			End Function

			''' <summary>
			''' The first stage is given Nothing as its destination, so the caller's dest is used
			''' only by the final V74 stage. Since dest is ByVal here, an object created in its
			''' place can reach the caller only through the return value.
			''' </summary>
			Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As V74.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.Device.UserAuth.CUserInfo
				Return V30toV74.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
			End Function

			''' <summary>
			''' Unlike ConvertItem, dest is ByRef, so an instance assigned by the V30-to-V74 stage
			''' is also written back to the caller's variable.
			''' </summary>
			Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.Device.UserAuth.Parameter.CAuthUserSetting
				Return V30toV74.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
			End Function

			''' <summary>
			''' The counter conversions take no application options in either stage.
			''' </summary>
			Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CTypeCounter) As V74.Device.UserAuth.Parameter.CTypeCounter
				Return V30toV74.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
			End Function

			Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CSizeCounter) As V74.Device.UserAuth.Parameter.CSizeCounter
				Return V30toV74.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
			End Function
#End Region

		End Class
	End Namespace
End Namespace
