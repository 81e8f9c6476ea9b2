' Converts user information from the V54 model to the V2.3 model, covering user collections,
' single users, authenticated-user settings, and type and size counters. Each method runs V54 to
' V30 from DataConvertV54, then V30 to V23 from the DataConvertV30 library. The collection, item
' and auth-user-setting methods need a CAppOption, which is handed only to the V54 to V30 stage;
' the counter methods take none. Intermediate V30 objects are built with Nothing as the
' destination and dropped after the second stage. ConvertItem takes dest ByVal, so only its return
' value carries a replaced object back.
Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V54toV23.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so the CAppOption is never stored and has to be
''' passed to each call that needs it.
''' </summary>
Public Class CUser

	''' ******************************************************************************
	''' <summary>
	''' コレクションの変換
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' ******************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObject023.Device.UserAuth.CUserInfoCollection

		'DataObjectV5→DataObjectV3
		Dim listV30 As DataObject030.Device.UserAuth.CUserInfoCollection = _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

		'DataObjectV3→DataObjectV2.3
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(listV30)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' コレクション指定インデックスからの移送
	''' </summary>
	''' <param name="destList">移送先コレクション</param>
	''' <param name="sourceList">移送元コレクション</param>
	''' <param name="intStartIndex">開始インデックス(移送先コレクション)</param>
	''' ******************************************************************************
	Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, _
										  ByRef destList As DataObject023.Device.UserAuth.CUserInfoCollection, _
										  ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

		' The V54 source is converted in full, with oAppOption applied, into a fresh V30
		' collection. The V30 to V23 stage then moves its entries into destList starting at
		' intStartIndex. destList is ByRef here and is passed straight to that stage, and its
		' integer result is returned unchanged.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
			 DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), _
			 destList, _
			 intStartIndex _
			 )

	End Function

	''' ******************************************************************************
	''' <summary>
	''' 変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' ******************************************************************************
	Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObject023.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObject023.Device.UserAuth.CUserInfo

		'DataObjectV5→DataObjectV3
		Dim userV30 As DataObject030.Device.UserAuth.CUserInfo = _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)

		'DataObjectV3→DataObjectV2.3
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(userV30, dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' 認証ユーザ設定のコンバート処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <remarks>認証ユーザ設定のコンバート処理を実行します</remarks>
	''' ******************************************************************************
	Public Shared Function ConvertAuthUserSetting( _
							ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
							ByRef dest As DataObject023.Device.UserAuth.Parameter.CAuthUserSetting, _
							ByVal oAppOption As CAppOption) As DataObject023.Device.UserAuth.Parameter.CAuthUserSetting

		'DataObjectV5→DataObjectV3
		Dim v30 As DataObject030.Device.UserAuth.Parameter.CAuthUserSetting = _
				DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)

		'DataObjectV3→DataObjectV2.3
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, dest)

	End Function


	''' ******************************************************************************
	''' <summary>
	''' 認証ユーザ設定用属性2のコンバート処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <remarks>認証ユーザ設定用属性2のコンバート処理を実行します</remarks>
	''' ******************************************************************************
	Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DataObject023.Device.UserAuth.Parameter.CTypeCounter) _
												  As DataObject023.Device.UserAuth.Parameter.CTypeCounter

		' Counter conversion here goes through each stage's CUser class rather than CTrack, and
		' takes no CAppOption, so no option value is applied to counters on this path.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
				DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' 認証ユーザ設定用属性3のコンバート処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <remarks>認証ユーザ設定用属性3のコンバート処理を実行します</remarks>
	''' ******************************************************************************
	Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DataObject023.Device.UserAuth.Parameter.CSizeCounter) _
												  As DataObject023.Device.UserAuth.Parameter.CSizeCounter

		' The size counter uses the same nesting: the inner V54 to V30 call, with Nothing as its
		' destination, runs first, and the caller's dest goes only to the V30 to V23 stage.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
				DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

	End Function


End Class
End Namespace
