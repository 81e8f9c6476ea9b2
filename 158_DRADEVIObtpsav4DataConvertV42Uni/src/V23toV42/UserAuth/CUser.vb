' Converts v2.3 user-auth user data into v4.2 objects by chaining the v3.0 converters. Each method
' first runs the V23toV30 CUser converter with no destination, producing a fresh v3.0
' intermediate. It then passes that value, with the caller's destination or start index, to the
' V30toV42 CUser converter and returns its result. Nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V23toV42.UserAuth
	Public Class CUser
		''' <summary>
		''' The constructor does nothing, and every member is Shared, so no instance is needed to
		''' convert.
		''' </summary>
		Public Sub New()

		End Sub

		Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
			Dim v3dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			CreateCollection = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.CreateCollection(v3dest)
		End Function

		''' <summary>
		''' Only the second step writes to destList. The whole source is first converted into a new
		''' v3.0 collection, and then the V30toV42 MoveCollection places it from intStartIndex and
		''' supplies the returned Integer.
		''' </summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim v3List As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			MoveCollection = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.MoveCollection(v3List, destList, intStartIndex)
		End Function

		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
			' Nothing is passed so the V23toV30 step creates its own v3.0 item. The caller's dest,
			' taken ByVal, is handed only to the V30toV42 step.
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
			ConvertItem = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertItem(v3item, dest)
		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
			ConvertAuthUserSetting = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertAuthUserSetting(v3item, dest)
		End Function

		''' <summary>
		''' These counter types match the ones CTrack converts, but both steps here call the CUser
		''' converters, not the CTrack ones.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
			ConvertTypeCounter = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertTypeCounter(v3item, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
			ConvertSizeCounter = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertSizeCounter(v3item, dest)
		End Function
	End Class
End Namespace
