' Converts user data from the V612 model to the V20 model: user info collections, single user
' records, user authentication settings, and user type and size counters. Each Shared method nests
' three existing converters (V612 to V30, V30 to V23, V23 to V20), passing each result into the
' next. The application option object is given only to the V612-to-V30 stage, and only for
' collections, single users and user authentication settings. The counter conversions never
' receive it. Collection creation and collection moving both convert the entire source collection
' as far as V23 before the V23-to-V20 stage builds or fills the V20 result.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V612toV20.UserAuth
	Public Class CUser

		''' <summary>
		''' ユーザー情報コレクションを作成する
		''' </summary>
		''' <param name="sourceList">変換元のコレクションクラスオブジェクト</param>
		''' <param name="oAppOption">アプリケーションオプション情報オブジェクト</param>
		''' <returns>作成されたコレクションクラスオブジェクト</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

			' Holds the V23 collection produced by the first two stages. Its type is the V23
			' collection, not the V20 collection returned.
			Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

			' oAppOption goes only into the innermost V612-to-V30 call. The V30-to-V23 call
			' receives just that call's result.
			destList = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

			' Final stage: the V20 collection is built from the V23 intermediate and returned
			' directly.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(destList)

		End Function

		''' <summary>
		''' ユーザー情報コレクションを移し変える
		''' </summary>
		''' <param name="sourceList">変換元のユーザー情報コレクションクラスオブジェクト</param>
		''' <param name="destList">変換先のユーザー情報コレクションクラスオブジェクト</param>
		''' <param name="intStartIndex">変換元ユーザー情報コレクションの開始インデックス</param>
		''' <param name="oAppOption">アプリケーションオプション情報オブジェクト</param>
		''' <returns>変換元ユーザー情報コレクションの現在のインデックス</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, _
												ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
												ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

				' The whole source collection is converted to V23 regardless of intStartIndex. The
				' V23-to-V20 mover alone uses the start index and the caller's ByRef destList, and
				' its returned index is passed back unchanged.
				Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
			DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)

		End Function

		''' <summary>
		''' ユーザー情報を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		''' <param name="oAppOption">アプリケーションオプション情報オブジェクト</param>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo, _
										   ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

			' The V612-to-V30 stage gets Nothing as destination plus the application options, and
			' the V30-to-V23 stage gets Nothing. Only the V23-to-V20 stage sees the caller's dest.
			' Since dest is ByVal, a replacement object reaches the caller only as the return
			' value.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

		End Function

		''' <summary>
		''' 認証設定(ユーザー情報)を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		''' <param name="oAppOption">アプリケーションオプション情報オブジェクト</param>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

			' Same chain for the user authentication settings. oAppOption is again used only by
			' the first stage, and the caller's ByRef dest is used only by the last.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)

		End Function

		''' <summary>
		''' ユーザー認証：タイプカウンタ管理（設定）を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			' User type counters go through the same three stages without application options.
			' Both inner stages get Nothing as destination.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' ユーザー認証：サイズカウンタ管理（設定）を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			' User size counters follow the same chain. The caller's dest reaches only the final
			' V23-to-V20 call.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

		End Function

	End Class
End Namespace
