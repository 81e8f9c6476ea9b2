' Converts v2 user-auth user entries into v3 Thames3 user data, following the same pattern as the
' track conversion. CreateCollection builds a new collection, MoveCollection fills free slots of
' an existing one from a start index, and ConvertItem does the copy for each item. Only v2 entries
' flagged Appended, Modified or Deleted are taken. Every path also passes along a v3 track
' collection, of the type the track converter produces, so that each user's track name can be
' resolved against tracks that have already been converted; the tracks therefore need to be
' converted before the users.
Option Explicit On

Imports KM = DRADEVIO.bt.psa

Namespace V32ToThm3Ph10.Auth
	''' <summary>
	''' Thm3Ph10ÉåÉOÉèÅ[ÉhìôÇÃÉfÅ[É^Ç÷ÇÃïœä∑ÉNÉâÉX
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser
		''' <summary>
		''' Collectionê∂ê¨
		''' </summary>
		''' <param name="objUnityUserCollection"></param>
		''' <param name="objTigrisTrackCollection"></param>
		''' <returns></returns>
		''' <remarks>Collectionê∂ê¨</remarks>
		Public Shared Function CreateCollection( _
		  ByVal objUnityUserCollection As KM.v2.DataObject.Device.UserAuth.CUserInfoCollection _
		, ByVal objTigrisTrackCollection As KM.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection _
		) As KM.v3.PsaV1Plus.Thames3.Auth.Data.CUserDataCollection

			Dim objTigrisUserCollection As New KM.v3.PsaV1Plus.Thames3.Auth.Data.CUserDataCollection
			Dim objTigrisUser As KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo

			' The same v3 track collection is handed to every item; the result follows source
			' order, and entries with any other flag are dropped.
			For Each objUnityUser As KM.v2.DataObject.Device.UserAuth.CUserInfo In objUnityUserCollection
				objTigrisUser = New KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo
				Select Case objUnityUser.EditFlag
					Case KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended _
					  , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified _
					  , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
						objTigrisUserCollection.Add(CUser.ConvertItem(objUnityUser, objTigrisUser, objTigrisTrackCollection))
					Case Else
				End Select
			Next
			Return (objTigrisUserCollection)

		End Function

		''' <summary>
		''' Collectionç⁄çsèàóù
		''' </summary>
		''' <param name="objUnityUserCollection"></param>
		''' <param name="objTigrisUserCollection"></param>
		''' <param name="intStartIndex"></param>
		''' <param name="objTigrisTrackCollection">íôëDÉfÅ[É^ÉCÉìÉ^ÉtÉFÅ[ÉXÉRÇ⁄ÉNÉVÉáÉōÉIÉuÉWÉFÉNÉg</param>
		''' <remarks>Collectionç⁄çsèàóù</remarks>
		Public Shared Function MoveCollection( _
		 ByVal objUnityUserCollection As KM.v2.DataObject.Device.UserAuth.CUserInfoCollection _
	   , ByVal objTigrisUserCollection As KM.v3.PsaV1Plus.Thames3.Auth.Data.CUserDataCollection _
	   , ByVal intStartIndex As Integer _
	   , ByVal objTigrisTrackCollection As KM.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection _
	 ) As Integer
			Dim intIndex As Integer
			Dim intTargetCount As Integer = 0
			Dim intTargetIndex() As Integer
			Dim intFormIndex As Integer = 0
			With objTigrisUserCollection
				' If the start index is not inside the target collection, nothing is written and 0
				' is returned.
				If intStartIndex < .Count Then
					' ç°âÒÇıEDëŒè€ÉRÉåÉNÉVÉáÉōÇÃXÉCÉìÉfÉbÉNÉXÇÃHashtableçÏê¨
					For intIndex = intStartIndex To .Count - 1
						Select Case .Item(intIndex).EditFlag
							Case KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.Appended _
							  , KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.NotRegistered
								' Slots flagged Appended or NotRegistered from the start index on count as free,
								' and their indices are collected in list order. Example: start 1
								' with flags NotRegistered, Modified, Appended at 1 to 3 gives indices 1 and 3.
								ReDim Preserve intTargetIndex(intTargetCount)
								intTargetIndex(intTargetCount) = intIndex
								intTargetCount += 1
							Case Else
						End Select
					Next

					' If no free slot was found, the v2 users are never enumerated.
					If intTargetCount > 0 Then
						For Each objUnityUser As KM.v2.DataObject.Device.UserAuth.CUserInfo In objUnityUserCollection
							Select Case objUnityUser.EditFlag
								Case KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended _
								   , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified _
								   , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Qualifying users beyond the number of free slots are left
									' out. Example: with three qualifying users and free slots at
									' 1 and 3, slots 1 and 3 are filled and the method returns 2.
									If intFormIndex >= intTargetCount Then Exit For
									' The object already in the slot is rewritten in place, using
									' the same track collection as every other item.
									CUser.ConvertItem(objUnityUser, .Item(intTargetIndex(intFormIndex)), objTigrisTrackCollection)
									intFormIndex += 1
								Case Else
							End Select
						Next
					End If
				End If
			End With
			' Returns how many slots were written, which equals how many of the first qualifying
			' v2 users were placed.
			Return (intFormIndex)

		End Function

		''' <summary>
		''' êîílń‚ä‘í¥ìôÇÃçÄñ⁄ïœä∑
		''' </summary>
		''' <param name="objUnityUser">íôëDÉåÉOÉèÅ[Éhêßå‰ÉIÉuÉWÉFÉNÉg</param>
		''' <param name="objTigrisUser">Thm3Ph10ÉåÉOÉèÅ[ÉhÉIÉuÉWÉFÉNÉg</param>
		''' <param name="objTigrisTrackCollection">Thm3Ph10íôëDÉIÉuÉWÉFÉNÉg</param>
		''' <returns>Thm3Ph10ÉåÉOÉèÅ[ÉhÉIÉuÉWÉFÉNÉg</returns>
		''' <remarks>ÉåÉOÉèÅ[ÉhçÄñ⁄ïœä∑</remarks>
		Public Shared Function ConvertItem( _
		  ByVal objUnityUser As KM.v2.DataObject.Device.UserAuth.CUserInfo _
		, ByRef objTigrisUser As KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo _
		, ByVal objTigrisTrackCollection As KM.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection _
		) As KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo

			With objTigrisUser
				' The reset runs before the flag check, so the flag read below is whatever
				' SetDefault leaves on the object.
				.SetDefault()

				' An empty (NotRegistered) slot becomes Appended and an Appended one stays so, while Modified
				' keeps its flag.
				Select Case .EditFlag
					Case KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.NotRegistered
						.EditFlag = KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.Appended
					Case KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.Appended
						.EditFlag = KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.Appended
					Case Else
						' Å÷Edit, Deleteèàóùñ≥Çµ.
				End Select

				' Name and password are copied unchanged from the v2 user setting, and the v2
				' Address field supplies EMail.
				.UserName = objUnityUser.AuthUserSetting.UserName
				.UserPassword = objUnityUser.AuthUserSetting.Password
				.EMail = objUnityUser.AuthUserSetting.Address
				' If no track collection is given, the track step is skipped and only the fields
				' above are set.
				If Not objTigrisTrackCollection Is Nothing Then
					' The shared helper receives the v2 track name, the v3 track collection and
					' this user; the conversion continues the same way whether it returns True or
					' False.
					If Common.Auth.CUser.SetTrackInfo(objUnityUser.AuthUserSetting.TrackName, objTigrisTrackCollection, objTigrisUser) Then

					Else
					End If
				End If
			End With

			' The returned object is the same one passed in, which lets CreateCollection add the
			' result directly.
			Return (objTigrisUser)

		End Function

	End Class

End Namespace
