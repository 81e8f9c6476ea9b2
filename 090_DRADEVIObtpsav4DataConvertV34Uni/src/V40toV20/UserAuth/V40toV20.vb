' Converts V4.0 user-authentication data objects down to their V2.0 forms by chaining three
' converters: V4.0 to V3.0, then V3.0 to V2.3, then the V2.3-to-V2.0 converter from the
' DataConvertV23 library. The objects covered are auth settings, Active Directory domain info,
' track and user entries and collections, settings and counters. Every method is Shared and keeps
' no state, and each passes Nothing as the destination of the first two stages, so only the last
' stage sees the caller's destination. A V4.0 value can reach the V2.0 result only if both the
' V3.0 and V2.3 types carry it.
Namespace V40toV20.UserAuth

	''' <summary>
	''' Groups the auth-setting conversions; it holds no fields, so its two methods can be called in
	''' any order or independently.
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' CAuthSettingの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

			' Order matters because each stage takes the previous stage's output type, V4.0 then
			' V3.0 then V2.3. The intermediates are built from Nothing, so the caller's dest
			' influences only the final stage, and that stage decides whether the returned object
			' is dest itself or a new one. Callers should use the return value.
			Dim CAuthSetting As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

			Dim _CAuthSettingV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
			Dim _CAuthSettingV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
			_CAuthSettingV30 = V40toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
			_CAuthSettingV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(_CAuthSettingV30, Nothing)

			' The final stage lives in the DataConvertV23 library, so it is named with its full
			' namespace, unlike the V40toV30 and V30toV23 stages called above.
			CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(_CAuthSettingV23, dest)

			Return CAuthSetting
		End Function

		''' <summary>
		''' CActiveDirectoryDomainInfoのリストを変換します
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList( _
				ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
				As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Takes one CActiveDirectoryDomainInfo value and returns one. There is no destination
			' argument, so the V2.0 object always comes from the final stage.
			Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' The inner V4.0-to-V3.0 call runs first and its result is passed straight to the
			' V3.0-to-V2.3 call without being kept.
			destV23 = V30toV23.UserAuth.CAuthSetting.ConvertList(V40toV30.UserAuth.CAuthSetting.ConvertList(source))
			dest = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destV23)

			Return dest
		End Function

	End Class

	''' <summary>
	''' Converts track-information collections, single track entries, the track setting and its type
	''' and size counters, all through the same three-stage chain.
	''' </summary>
	Public Class CTrack

		''' <summary>
		''' CTrackInfoCollection生成メソッド
		''' </summary>
		''' <param name="sourceList">[in]V4.0のCTrackInfoCollection</param>
		''' <returns>V2.0のCTrackInfoCollection</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
			' The whole list passes through each stage's CreateCollection in turn, so the V2.0
			' collection holds whatever the V3.0 and V2.3 stages produce. An empty or Nothing
			' source is handled as those stages handle it.
			Dim CollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
			Dim CollectionV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
			Dim CollectionV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

			CollectionV30 = V40toV30.UserAuth.CTrack.CreateCollection(sourceList)
			CollectionV23 = V30toV23.UserAuth.CTrack.CreateCollection(CollectionV30)
			CollectionV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(CollectionV23)

			Return CollectionV20
		End Function

		''' <summary>
		''' CTrackInfoCollectionの設定項目を移送
		''' </summary>
		''' <param name="sourceList">[in]V4.0のCTrackInfoCollection</param>
		''' <param name="destList">[in/out]V2.0のCTrackInfoCollection</param>
		''' <param name="intStartIndex">[in]移送元インデックスのスタート</param>
		''' <returns>設定された項目の数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Unlike CreateCollection, the last step fills the caller's destList from
			' intStartIndex onwards rather than building a new V2.0 collection, and the count it
			' reports is returned unchanged. The full source list is still converted to V2.3
			' first, whatever intStartIndex is. The index is applied to that V2.3 list, so it
			' matches V4.0 positions only while the earlier stages keep item count and order.
			Dim sourceListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
			Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
			Dim intCount As Integer

			sourceListV30 = V40toV30.UserAuth.CTrack.CreateCollection(sourceList)
			sourceListV23 = V30toV23.UserAuth.CTrack.CreateCollection(sourceListV30)
			intCount = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(sourceListV23, destList, intStartIndex)

			Return intCount
		End Function

		''' <summary>
		''' CTrackInfo生成メソッドV4.0→V2.0
		''' </summary>
		''' <param name="source">[in]V4.0のCTrackInfo</param>
		''' <param name="dest">[in]V2.0のCTrackInfo</param>
		''' <returns>V2.0のCTrackInfo</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
			' dest is ByVal here, unlike the other converters in this file, so even if the final
			' stage replaces it the caller's variable keeps its old reference; only the returned
			' CTrackInfo reflects the result.
			Dim CTrackInfoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
			Dim CTrackInfoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

			' The V3.0 entry is never stored; it exists only as the argument to the V3.0-to-V2.3
			' call, which also gets Nothing as its destination.
			CTrackInfoV23 = V30toV23.UserAuth.CTrack.ConvertItem( _
				V40toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
			CTrackInfoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(CTrackInfoV23, dest)

			Return CTrackInfoV20
		End Function

		''' <summary>
		''' CTrackSettingの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

			' Same chain for the track setting. The ByRef dest is forwarded to the final stage
			' only, and the returned object is the result to use.
			Dim CTrackSetting As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

			Dim v3Setting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
			Dim v23Setting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

			v3Setting = V40toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
			v23Setting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(v3Setting, Nothing)

			CTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23Setting, dest)

			Return CTrackSetting

		End Function

		''' <summary>
		''' CTypeCounterの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			' Routes through the CTrack converters at every stage. CUser has a method with the
			' same parameter types that routes through the CUser converters instead, so the two
			' are interchangeable only as far as those converters behave alike.
			Dim CTypeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Dim v3Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			Dim v23Counter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

			v3Counter = V40toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
			v23Counter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(v3Counter, Nothing)

			CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23Counter, dest)

			Return CTypeCounter
		End Function

		''' <summary>
		''' CSizeCounterの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			' Same routing as ConvertTypeCounter: the CTrack stage converters are used throughout,
			' and the caller's dest reaches only the V2.3-to-V2.0 step.
			Dim CSizeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Dim v3Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			Dim v23Counter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

			v3Counter = V40toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
			v23Counter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(v3Counter, Nothing)

			CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23Counter, dest)

			Return CSizeCounter
		End Function

	End Class

	''' <summary>
	''' Mirrors CTrack for user-information collections, single user entries, the auth-user setting
	''' and the type and size counters, each through the CUser converters of every stage.
	''' </summary>
	Public Class CUser

		''' <summary>
		''' CUserInfoCollection生成メソッド
		''' </summary>
		''' <param name="sourceList">[in]V4.0のCUserInfoCollection</param>
		''' <returns>V2.0のCUserInfoCollection</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
			' Each stage converts the complete collection before the next starts, so a failure in
			' any stage leaves no partial V2.0 collection to return.
			Dim CollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
			Dim CollectionV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
			Dim CollectionV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

			CollectionV30 = V40toV30.UserAuth.CUser.CreateCollection(sourceList)
			CollectionV23 = V30toV23.UserAuth.CUser.CreateCollection(CollectionV30)
			CollectionV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(CollectionV23)

			Return CollectionV20
		End Function

		''' <summary>
		''' CUserInfoCollectionの設定項目を移送
		''' </summary>
		''' <param name="sourceList">[in]V4.0のCUserInfoCollection</param>
		''' <param name="destList">[in]V2.0のCUserInfoCollection</param>
		''' <param name="intStartIndex">[in]移送元インデックスのスタート</param>
		''' <returns>設定された項目の数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Converts the entire source to V2.3 first, then lets the V2.3-to-V2.0 MoveCollection
			' copy into destList starting at intStartIndex. That stage's count is returned
			' unchanged, and the index counts positions in the converted V2.3 list.
			Dim sourceListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
			Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
			Dim intCount As Integer

			sourceListV30 = V40toV30.UserAuth.CUser.CreateCollection(sourceList)
			sourceListV23 = V30toV23.UserAuth.CUser.CreateCollection(sourceListV30)
			intCount = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(sourceListV23, destList, intStartIndex)

			Return intCount
		End Function

		''' <summary>
		''' CUserInfo生成メソッドV4.0→V2.0
		''' </summary>
		''' <param name="source">[in]V4.0のCUserInfo</param>
		''' <param name="dest">[in]V2.0のCUserInfo</param>
		''' <returns>V2.0のCUserInfo</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
			' dest is ByVal, so the caller sees only the returned CUserInfo, never a replacement
			' made by the final stage.
			Dim CUserInfoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
			Dim CUserInfoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

			CUserInfoV23 = V30toV23.UserAuth.CUser.ConvertItem( _
				V40toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
			CUserInfoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(CUserInfoV23, dest)

			Return CUserInfoV20
		End Function

		''' <summary>
		''' CAuthUserSettingの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

			' The two earlier stages get Nothing; the caller's ByRef dest goes only to the
			' V2.3-to-V2.0 step, whose result is returned.
			Dim CAuthUserSetting As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

			Dim v3Setting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
			Dim v23Setting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

			v3Setting = V40toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
			v23Setting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v3Setting, Nothing)
			CAuthUserSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23Setting, dest)

			Return CAuthUserSetting

		End Function

		''' <summary>
		''' CTypeCounterの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			' Uses the CUser converters at each stage, not the CTrack ones that take the same
			' counter types.
			Dim CTypeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Dim v3Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			Dim v23Counter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

			v3Counter = V40toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
			v23Counter = V30toV23.UserAuth.CUser.ConvertTypeCounter(v3Counter, Nothing)
			CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23Counter, dest)

			Return CTypeCounter
		End Function

		''' <summary>
		''' CSizeCounterの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			' Same CUser routing for the size counter; the returned object is the final stage's
			' result.
			Dim CSizeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Dim v3Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			Dim v23Counter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

			v3Counter = V40toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
			v23Counter = V30toV23.UserAuth.CUser.ConvertSizeCounter(v3Counter, Nothing)
			CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23Counter, dest)

			Return CSizeCounter
		End Function

	End Class

End Namespace
