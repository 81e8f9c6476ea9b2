' Exposes the V40-to-V32 user-information conversions as shared functions, each passing its
' arguments to the same-named member of DataConvertV40's UnityToUnity.V40toV32.UserAuth.CUser and
' returning that result unchanged. It covers building a new collection, filling an existing
' collection from a start index, single user entries, authenticated-user settings, and type and
' size counters. Unqualified names such as CUserInfo and Parameter.CAuthUserSetting resolve to V40
' types through the first Imports.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports v3DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v4DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v4DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV32.UserAuth

	''' <summary>
	''' ユーザー情報コンバーター
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

		''' <summary>
		''' ユーザー情報のコレクションを生成します
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection( _
										ByVal sourceList As CUserInfoCollection) As v3DataObjectV32.Device.UserAuth.CUserInfoCollection

			' The full V40 user collection is handed over, and the new V32 collection built by the
			' delegate is returned.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(sourceList)

		End Function

		''' <summary>
		''' コレクションの変換を行います
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection( _
										ByVal sourceList As CUserInfoCollection, _
										ByRef destList As v3DataObjectV32.Device.UserAuth.CUserInfoCollection, _
										ByVal intStartIndex As Integer) As Integer

			' destList stays ByRef when forwarded, intStartIndex is not validated here, and the
			' Integer count is the delegate's own result.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		''' アイテムの変換を行います
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
									ByVal source As CUserInfo, _
									ByVal dest As v3DataObjectV32.Device.UserAuth.CUserInfo) As v3DataObjectV32.Device.UserAuth.CUserInfo

			' dest is ByVal in this method, so a new object made by the delegate never replaces
			' the caller's variable; only the returned user entry reflects it.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertItem(source, dest)

		End Function

		''' <summary>
		''' 認証ユーザー設定を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting( _
												ByVal source As Parameter.CAuthUserSetting, _
												ByRef dest As v3DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As v3DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef and forwarded as received; the V32 authenticated-user setting comes
			' back from the delegate.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

		End Function

		''' <summary>
		''' タイプカウンター(ユーザー)を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, _
												 ByRef dest As v3DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

			' Forwards the V40 user type counter and ByRef dest, returning the delegate's V32
			' counter.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertTypeCounter(source, dest)

		End Function

		''' <summary>
		''' サイズカウンター(ユーザー)を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, _
												 ByRef dest As v3DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

			' Forwards the V40 user size counter and ByRef dest, returning the delegate's V32
			' counter.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertSizeCounter(source, dest)

		End Function

	End Class

End Namespace
