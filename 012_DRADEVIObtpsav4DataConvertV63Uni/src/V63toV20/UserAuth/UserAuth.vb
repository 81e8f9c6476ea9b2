' Converts V63 user-authentication data objects (authentication settings, track counters and user
' entries) into their v2 (V20) forms by nesting three existing converters: V63toV30, then
' V30toV23, then V23toV20. Each method feeds one stage's result straight into the next and returns
' whatever the last stage returns. The middle stages are given Nothing as their destination, so a
' caller's dest or destList reaches only the V23toV20 stage. Extra inputs such as IsNeedTrack and
' oAppOption go to the first stage only. The classes keep no state, so calls can be made in any
' order.
#Region " Imports "
#End Region

#Region " UserAuth "

Namespace V63toV20.UserAuth

	''' <summary>
	''' 認証設定情報List
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' IsNeedTrack is used only by the V63toV30 stage. dest is ByRef and is handed only to the
		''' V23toV20 stage.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting _
										, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
										, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CAuthSetting.ConvertItem( _
				source, Nothing, IsNeedTrack), Nothing), dest)

		End Function


		''' <summary>
		''' SettingList
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
												As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Despite the List name, this converts a single Active Directory domain-info object,
			' not a collection. It takes no destination, and the value from the V23toV20 stage is
			' returned as is.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CAuthSetting.ConvertList( _
				source)))

		End Function


	End Class


	''' <summary>
	''' Class CTrack
	''' </summary>
	Public Class CTrack

#Region "Methods"

		''' <summary>
		''' Builds the v2 track-info collection by passing the whole V63 collection through the
		''' three CreateCollection stages in turn.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.CreateCollection(sourceList)))

		End Function


		''' <summary>
		''' Unlike CreateCollection, the last stage here is MoveCollection. The V63 collection is
		''' first rebuilt as a V23 collection by two CreateCollection stages, and then the V23toV20
		''' stage places it into destList starting at intStartIndex. The Integer returned is exactly
		''' what that stage returns.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
				destList, intStartIndex)

		End Function


		''' <summary>
		''' dest is ByVal here, unlike in the counter and setting methods. If a stage replaces it,
		''' the caller's variable is not updated, so callers must use the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

		End Function


#End Region 'Methods

#Region "Properties"

		''' <summary>
		''' Converts the track setting parameter block through the three CTrack stages. The two
		''' inner stages receive Nothing, and only the final stage receives dest.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting _
												 , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
												 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
																									DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), _
																									dest)
		End Function

		''' <summary>
		''' Type counters go through the CTrack stage classes here. CUser has a method with the same
		''' name and types that goes through the CUser stage classes instead.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter _
														, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
												 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
																									DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), _
																									dest)
		End Function


		''' <summary>
		''' Size counters use the same three-stage CTrack chain. The CUser class has a matching
		''' method.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter _
												 , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
												 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
																									DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), _
																									dest)
		End Function


#End Region 'Properties


	End Class


	''' <summary>
	''' Class CUser
	''' </summary>
	Public Class CUser

#Region "Methods"


		''' <summary>
		''' oAppOption is a v2 plugin option object, yet it is passed only into the V63toV30 stage.
		''' The two later stages convert without it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))

		End Function


		''' <summary>
		''' Works like CTrack.MoveCollection. Two CreateCollection stages produce a V23 user
		''' collection, and the V23toV20 MoveCollection then places it into destList from
		''' intStartIndex. oAppOption is used by the first stage only.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
						  DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
						  DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
						  destList, intStartIndex)

		End Function


		''' <summary>
		''' As in CTrack.ConvertItem, dest is ByVal. Read the result from the return value, not from
		''' the caller's variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

		End Function

#End Region 'Methods

#Region "Properties"
		''' <summary>
		''' Converts the authenticated-user setting block. oAppOption goes to the V63toV30 stage
		''' alone, and dest goes to the V23toV20 stage alone.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting _
														, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
														, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
												 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)


		End Function

		''' <summary>
		''' Same counter conversion as CTrack.ConvertTypeCounter, but routed through the CUser stage
		''' classes.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter _
														, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
												 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' Size-counter counterpart of ConvertTypeCounter, also routed through the CUser stages.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter _
												 , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
												 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function

#End Region 'Properties

	End Class
End Namespace

#End Region
