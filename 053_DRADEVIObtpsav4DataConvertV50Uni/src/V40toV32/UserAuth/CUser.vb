' Converts V40 user info into V32 form, as whole collections or as single items, along with the
' auth-user setting and the type and size counter parameters. Almost every method forwards to
' DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser. MoveCollection instead loops over the
' source itself and appends each entry, converted by this class's ConvertItem, to a V32 collection
' the caller supplies.
Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V40toV32.UserAuth
'**********************************************
'* 
'* クラス名
'*      CUser
'* 機能
'*      利用者情報クラス
'* 備考
'*      
'* 
'**********************************************
    Public Class CUser

		''' <summary>
		''' Returns a newly built V32 collection, unlike MoveCollection, which adds to an existing
		''' one.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As CV30.Device.UserAuth.CUserInfoCollection
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(sourceList)
		End Function


		''' <summary>
		''' The Boolean results are converted to the Integer return type, giving -1 for success and
		''' 0 for rejected input.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As CV30.Device.UserAuth.CUserInfoCollection, Optional ByVal intStartIndex As Integer = 0) As Integer
			' Any null list, or a start index greater than Count, makes the method return before
			' anything is added. A start index equal to Count is accepted and copies nothing.
			If (sourceList Is Nothing OrElse destList Is Nothing OrElse intStartIndex > sourceList.Count()) Then
				Return False
			End If
			For i = intStartIndex To sourceList.Count() - 1
				' Converted users are added after whatever destList already holds. For example,
				' starting at index 1 of a 4-item source adds items 1 to 3, so three new entries.
				destList.Add(ConvertItem(sourceList(i), New CV30.Device.UserAuth.CUserInfo()))
			Next
			Return True
		End Function

		''' <summary>
		''' dest is taken by value here, while the parameter converters below take dest by
		''' reference.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As CV30.Device.UserAuth.CUserInfo) As CV30.Device.UserAuth.CUserInfo
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertItem(source, dest)
		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CV30.Device.UserAuth.Parameter.CAuthUserSetting) As CV30.Device.UserAuth.Parameter.CAuthUserSetting
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
		End Function


		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CV30.Device.UserAuth.Parameter.CTypeCounter) As CV30.Device.UserAuth.Parameter.CTypeCounter
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertTypeCounter(source, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CV30.Device.UserAuth.Parameter.CSizeCounter) As CV30.Device.UserAuth.Parameter.CSizeCounter
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertSizeCounter(source, dest)
		End Function
	End Class
End Namespace
