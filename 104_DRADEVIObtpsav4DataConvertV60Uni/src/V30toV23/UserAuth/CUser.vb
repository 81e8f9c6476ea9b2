Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV23.UserAuth
	''' <summary>
	''' Forwards user info from V30 to V23 to the V30 CUser converter. The V30toV20 CUser class uses
	''' these methods as its first step, so changing them also changes V20 output.
	''' </summary>
	Public Class CUser

#Region "Create Object"

		''' <summary>
		''' Create the UserInfoCollection V23 From UserInfoCollectionV30
		''' </summary>
		''' <param name="sourceList">The UserInfoCollection to be converted</param>
		''' <returns>UserInfoCollection V23</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function CreateCollection( _
				ByVal sourceList As V30Device.UserAuth.CUserInfoCollection _
		) As V23Device.UserAuth.CUserInfoCollection
			' Returns the V23 collection built by the V30 converter. V30toV20 CUser passes this
			' collection on as its intermediate.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' Convert UserInfoCollection from DataObjectV30 to V23 object:UserInfoCollection
		''' </summary>
		''' <param name="sourceList">The UserInfoCollection list to be converted: DataObjectV30</param>
		''' <param name="destList">The UserInfoCollection to store the converted: DataObjectV23</param>
		''' <param name="intStartIndex">The location to start convert in destList.</param>
		''' <returns>UserInfoCollection V23</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function MoveCollection( _
				ByVal sourceList As V30Device.UserAuth.CUserInfoCollection, _
				ByRef destList As V23Device.UserAuth.CUserInfoCollection, _
				ByVal intStartIndex As Integer _
		) As Integer
			' intStartIndex is the position in destList where converted users begin. destList is
			' ByRef, so a new collection assigned downstream can reach the caller.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
		End Function

#End Region


#Region "CopyObject"

		''' <summary>
		''' Convert UserInfo from V30 to V23.
		''' </summary>
		''' <param name="source">The source UserInfo object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination UserInfo V23</param>
		''' <returns>The Resulting UserInfo object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertItem( _
				ByVal source As V30Device.UserAuth.CUserInfo, _
				ByVal dest As V23Device.UserAuth.CUserInfo _
		) As V23Device.UserAuth.CUserInfo
			' dest is ByVal, so only the returned user is reliable. V30toV20 CUser passes Nothing
			' here and uses the result.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert UserSetting from V30 to V23.
		''' </summary>
		''' <param name="source">The source UserSetting object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination UserSetting V23</param>
		''' <returns>The Resulting UserSetting object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertAuthUserSetting( _
				ByVal source As V30Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V23Device.UserAuth.Parameter.CAuthUserSetting _
		) As V23Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef. V30toV20 CUser passes Nothing and takes the returned setting.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
		End Function

		''' <summary>
		''' Convert TypeCounter from V30 to V23.
		''' </summary>
		''' <param name="source">The source TypeCounter object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination TypeCounter V23</param>
		''' <returns>The Resulting TypeCounter object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertTypeCounter( _
				ByVal source As V30Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V23Device.UserAuth.Parameter.CTypeCounter _
		) As V23Device.UserAuth.Parameter.CTypeCounter

			' Forwards to the V30 CUser converter. CTrack.ConvertTypeCounter, which takes the same
			' types, uses the V30 CTrack converter instead.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
		End Function

		''' <summary>
		''' Convert SizeCounter from V30 to V23.
		''' </summary>
		''' <param name="source">The source SizeCounter object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination SizeCounter V23</param>
		''' <returns>The Resulting SizeCounter object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertSizeCounter( _
				ByVal source As V30Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V23Device.UserAuth.Parameter.CSizeCounter _
		) As V23Device.UserAuth.Parameter.CSizeCounter

			' Like the type counter, this goes through the V30 CUser converter, not the CTrack one
			' with the same signature.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
		End Function


#End Region

	End Class
End Namespace
