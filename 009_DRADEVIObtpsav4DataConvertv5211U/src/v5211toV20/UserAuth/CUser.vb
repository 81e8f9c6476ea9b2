' Converts user data from the v5211 model to v2.0: the user-info collection, single users, the
' auth user setting and its type and size counters. Each method passes the value through
' v5211toV30, V30toV23 and V23toV20 in turn. Where a method takes the application option object,
' only the first step receives it; the counter methods need none, and nothing is kept between
' calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace v5211toV20.UserAuth
	Public Class CUser


		''' <summary>
		''' oAppOption shapes only the v5211-to-v30 conversion. The v23 collection it yields is
		''' converted to v2.0 without it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection( _
			v5211toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
			Return V23toV20.UserAuth.CUser.CreateCollection(tmpList)
		End Function


		''' <summary>
		''' The complete v23 collection is built first, using oAppOption in the first step. Then
		''' destList and intStartIndex are passed to V23toV20.MoveCollection, whose integer result
		''' is returned unchanged.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection( _
			v5211toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
			Return V23toV20.UserAuth.CUser.MoveCollection(tmpList, destList, intStartIndex)
		End Function


		''' <summary>
		''' dest is ByVal here, so a new object created by the last step is seen only through the
		''' return value, never through the caller's variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem( _
			v5211toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), _
			Nothing)
			Return V23toV20.UserAuth.CUser.ConvertItem(tmpItem, dest)
		End Function


		''' <summary>
		''' The auth user setting is converted with oAppOption in the first step. Because dest is
		''' ByRef, the final step may hand back a new object in it.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
			v5211toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), _
			Nothing)
			Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmpItem, dest)
		End Function


		''' <summary>
		''' Counter conversion needs no app option, and only the final step sees dest.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter( _
			v5211toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
			Nothing)
			Return V23toV20.UserAuth.CUser.ConvertTypeCounter(tmpItem, dest)
		End Function

		''' <summary>
		''' Size counters follow the same chain as ConvertTypeCounter, with the v23 counter held in
		''' tmpItem for the last step.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter( _
			v5211toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
			Nothing)
			Return V23toV20.UserAuth.CUser.ConvertSizeCounter(tmpItem, dest)
		End Function

	End Class
End Namespace
