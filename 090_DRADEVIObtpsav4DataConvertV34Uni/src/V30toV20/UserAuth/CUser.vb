' Converts user-info collections, single user entries, the auth user setting, and the type and
' size counters from V30 to V20. Collections, entries and the auth user setting pass through an
' intermediate V23 object, using the v4 V30toV23 converter and then the v2 V23toV20 converter. The
' two counter methods call the v3 V30toV20 converter directly.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth

Namespace V30toV20.UserAuth
Public Class CUser
#Region "EUserCreate"
	Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
		Dim ret As v2.DataObject.Device.UserAuth.CUserInfoCollection
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v23Ret)
		Return ret
	End Function

	''' <summary>
	''' The whole sourceList is first converted into a new V23 collection. That collection, the
	''' caller's ByRef destList and intStartIndex then go to the V23toV20 MoveCollection, and its
	''' Integer is returned unchanged.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
		Dim i As integer
		Dim v23List As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
		i = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v23List,destlist,intstartindex)
		Return i
	End Function

	''' <summary>
	''' As in CTrack.ConvertItem, dest is ByVal and the V23 step starts from Nothing, so the result
	''' reaches the caller only as the return value.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
		Dim ret As v2.DataObject.Device.UserAuth.CUserInfo
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.CUserInfo = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(v23Ret,dest)
		Return ret
	End Function
#End Region


#Region "EExtend"
	Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
		Dim v23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
		v23Ret = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, v23Dest)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23Ret, dest)
		Return ret
	End Function

	''' <summary>
	''' There is no V23 stage here. The call goes straight to the v3 V30toV20 CUser converter with
	''' the caller's ByRef dest, unlike CTrack.ConvertTypeCounter. The capitalised V3 binds to the
	''' same namespace as v3 because Visual Basic names are case-insensitive.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
		ret = V3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.ConvertTypeCounter(source, dest)
		Return ret
	End Function

	Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
		ret = V3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.ConvertSizeCounter(source, dest)
		Return ret
	End Function

#End Region
End Class
End Namespace
