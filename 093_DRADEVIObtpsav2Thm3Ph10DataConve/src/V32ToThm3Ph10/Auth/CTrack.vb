' Converts v2 user-auth track entries into v3 Thames3 track data, either by building a new
' collection (CreateCollection) or by writing into free slots of an existing one from a start
' index (MoveCollection). Both take only v2 entries flagged Appended, Modified or Deleted and pass
' each one to ConvertItem. ConvertItem resets the target, settles its flag, and copies the name,
' password and print limit.
Option Explicit On

Imports KM = DRADEVIO.bt.psa

Namespace V32ToThm3Ph10.Auth
	''' <summary>
	''' Thm3Ph10íôëDÉfÅ[É^Ç÷ÇÃïœä∑ÉNÉâÉX
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack
		''' <summary>
		''' Collectionê∂ê¨
		''' </summary>
		''' <param name="objUnityTrackCollection">íôëDÉRÉåÉNÉVÉáÉōÉIÉuÉWÉFÉNÉg</param>
		''' <returns>Thm3Ph10ÉfÅ[É^ÉRÉåÉNÉVÉáÉōÉIÉuÉWÉFÉNÉg</returns>
		''' <remarks>Collectionê∂ê¨</remarks>
		Public Shared Function CreateCollection( _
		  ByVal objUnityTrackCollection As KM.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
		) As KM.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection

			Dim objTigrisTrackCollection As New KM.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection
			Dim objTigrisTrack As KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo

			' Each qualifying v2 entry gets its own new v3 object, so the result keeps source
			' order and has one item per Appended, Modified or Deleted entry; an empty source, or
			' one with only other flags, gives an empty collection.
			For Each objUnityTrack As KM.v2.DataObject.Device.UserAuth.CTrackInfo In objUnityTrackCollection
				objTigrisTrack = New KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo
				Select Case objUnityTrack.EditFlag
					Case KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended _
					  , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified _
					  , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
						objTigrisTrackCollection.Add(CTrack.ConvertItem(objUnityTrack, objTigrisTrack))
					Case Else
				End Select
			Next
			Return (objTigrisTrackCollection)

		End Function

		''' <summary>
		''' Collectionç⁄çsèàóù
		''' </summary>
		''' <param name="objUnityTrackCollection">íôëDÉRÉåÉNÉVÉáÉōÉIÉuÉWÉFÉNÉg</param>
		''' <param name="objTigrisTrackCollection">Thm3Ph10ÉfÅ[É^ÉRÉåÉNÉVÉáÉōÉIÉuÉWÉFÉNÉg</param>
		''' <param name="intStartIndex">ãóó£ÉRÉåÉNÉVÉáÉōÇÃXÉCÉìÉfÉbÉNÉX</param>
		''' <remarks>Collectionç⁄çsèàóù</remarks>
		Public Shared Function MoveCollection( _
		 ByVal objUnityTrackCollection As KM.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
	   , ByVal objTigrisTrackCollection As KM.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection _
	   , ByVal intStartIndex As Integer _
	 ) As Integer
			Dim intIndex As Integer
			Dim intTargetCount As Integer = 0
			Dim intTargetIndex() As Integer
			Dim intFormIndex As Integer = 0
			With objTigrisTrackCollection
				' If the start index is at or past the end of the target, nothing is changed and 0
				' is returned.
				If intStartIndex < .Count Then
					' ç°âÒÇıEDëŒè€ÉRÉåÉNÉVÉáÉōÇÃXÉCÉìÉfÉbÉNÉXÇÃHashtableçÏê¨
					For intIndex = intStartIndex To .Count - 1
						Select Case .Item(intIndex).EditFlag
							Case KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.Appended _
							  , KM.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.NotRegistered
								' Slots flagged Appended or NotRegistered from the start index on count as free,
								' and their indices are collected in list order, growing the array
								' by one each time. Example: start 2 with flags Appended, Modified, NotRegistered at
								' 2 to 4 gives indices 2 and 4.
								ReDim Preserve intTargetIndex(intTargetCount)
								intTargetIndex(intTargetCount) = intIndex
								intTargetCount += 1
							Case Else
						End Select
					Next

					' The second pass fills the collected slots one at a time, taking qualifying
					' v2 entries in enumeration order; if no slot was found, the source is never
					' enumerated.
					If intTargetCount > 0 Then
						For Each objUnityTrack As KM.v2.DataObject.Device.UserAuth.CTrackInfo In objUnityTrackCollection
							Select Case objUnityTrack.EditFlag
								Case KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended _
								   , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified _
								   , KM.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Once the slots run out, the rest of the source is not
									' visited. Example: with slots 2 and 4 and source flags
									' Modified, another flag, Appended, Deleted, slots 2 and 4 are
									' filled, the loop stops at Deleted, and the method returns 2.
									If intFormIndex >= intTargetCount Then Exit For
									' The object already in the slot is rewritten in place; it is
									' not replaced by a new one.
									CTrack.ConvertItem(objUnityTrack, .Item(intTargetIndex(intFormIndex)))
									intFormIndex += 1
								Case Else
							End Select
						Next
					End If
				End If
			End With
			' The return value is how many slots were written, which is also how many of the first
			' qualifying v2 entries were placed, so a caller can tell where the unplaced entries
			' begin.
			Return (intFormIndex)

		End Function

		''' <summary>
		''' êîílń‚ä‘í¥ìôÇÃçÄñ⁄ïœä∑
		''' </summary>
		''' <param name="objUnityTrack">íôëDíËã`èÓïÒÉIÉuÉWÉFÉNÉg</param>
		''' <param name="objTigrisTrack">Thm3Ph10íôëDíËã`èÓïÒÉIÉuÉWÉFÉNÉg</param>
		''' <returns>Thm3Ph10íôëDíËã`èÓïÒÉIÉuÉWÉFÉNÉg</returns>
		''' <remarks>íôëDçÄñï ïœä∑</remarks>
		Public Shared Function ConvertItem( _
		  ByVal objUnityTrack As KM.v2.DataObject.Device.UserAuth.CTrackInfo _
		, ByRef objTigrisTrack As KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo _
		) As KM.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo

			With objTigrisTrack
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

				.TrackName = objUnityTrack.TrackSetting.TrackName
				.TrackPassword = objUnityTrack.TrackSetting.TrackPassword
				' If the total-print limit is not turned on, the allowance is set to the string
				' "0" and the v2 limit value is not used.
				If objUnityTrack.TrackSetting.TotalPrint.LimitOn Then
					.MaxAllowance = objUnityTrack.TrackSetting.TotalPrint.Limit
				Else
					.MaxAllowance = "0"
				End If
			End With

			' The returned object is the same one passed in, which lets CreateCollection add the
			' result directly.
			Return (objTigrisTrack)

		End Function

	End Class

End Namespace
