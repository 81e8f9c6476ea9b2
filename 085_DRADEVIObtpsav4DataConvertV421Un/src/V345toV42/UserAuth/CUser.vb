' Gives V345-to-V42 conversion of user records, their collections, the user authentication setting
' and the type and size counters. Each call is forwarded unchanged to the same-named method of
' CUser under DataConvertV42.UnityToUnity.V345toV42.UserAuth. Nothing is stored between calls, so
' the methods need no particular order, and they differ only in how dest is passed.
Namespace V345toV42.UserAuth

	Public Class CUser

		''' <summary>
		'''V345のCUserInfoCollectionからV42のCUserInfoCollectionへの変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCUserInfoCollectionを指定します。</param>
		''' <returns>変換後のCUserInfoCollectionを返します。</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection) As DataObjectV42.Device.UserAuth.CUserInfoCollection

			' A Nothing sourceList is not caught here and reaches the callee as is.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.CreateCollection(sourceList)

		End Function

		''' <summary>
		'''V345のCUserInfoCollectionからV42のCUserInfoCollectionへの変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCUserInfoCollectionを指定します。</param>
		''' <param name="destList">変換後のCUserInfoコレクションを指定します。</param>
		''' <param name="intStartIndex">変換を開始する行位置を指定します。</param>
		''' <returns>変換後件数を返します。</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection _
		, ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

			' destList travels by reference and intStartIndex goes through unchanged. The returned
			' count is whatever the callee reports, with no adjustment for the start index here.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		'''V345のCUserInfoからV42のCUserInfoへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCUserInfoを指定します。</param>
		''' <returns>変換後のCUserInfoを返します。</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo) As DataObjectV42.Device.UserAuth.CUserInfo

			' dest is ByVal here, unlike in ConvertAuthUserSetting and the counter converters. Any
			' instance the callee swaps in is visible only through the return value.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertItem(source, dest)

		End Function
		''' <summary>
		'''V345のCAuthUserSettingからV42のCAuthUserSettingへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCAuthUserSettingを指定します。</param>
		''' <returns>変換後のCAuthUserSettingを返します。</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is taken by reference and handed on without creating an instance when it is
			' Nothing.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
		End Function


		''' <summary>
		'''V345のCTypeCounterからV42のCTypeCounterへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCTypeCounterを指定します。</param>
		''' <returns>変換後のCTypeCounterを返します。</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter _
		 , ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
			' Same signature as CTrack.ConvertTypeCounter in this layer, but routed to the CUser
			' converter rather than the CTrack one.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)
		End Function

		''' <summary>
		'''V345のCSizeCounterからV42のCSizeCounterへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCSizeCounterを指定します。</param>
		''' <returns>変換後のCSizeCounterを返します。</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter _
		  , ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
			' Likewise mirrors CTrack.ConvertSizeCounter while forwarding to the CUser converter.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)
		End Function

	End Class
End Namespace
