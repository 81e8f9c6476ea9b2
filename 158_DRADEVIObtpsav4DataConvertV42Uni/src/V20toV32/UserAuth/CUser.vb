' Converts version 2.0 user records into version 3.2 objects. This covers single user info items
' and their collections, user-specific authentication settings, total counters and per-size
' counters. Each method nests the 2.0 to 2.3, 2.3 to 3.0 and 3.0 to 3.2 converters, so data always
' flows 2.0, 2.3, 3.0, 3.2 in that order. Intermediate steps get Nothing as their destination, and
' the caller's destination reaches only the last step. No fields exist, so nothing is shared
' between calls.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V20toV32.UserAuth
	Public Class CUser

#Region " Confluence Publics "

		''' <summary>
		''' ユーザ情報のコレクションを作成する（メモリイメージ）
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換先コレクション</returns>
		Public Overloads Shared Function CreateCollection( _
					ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
			' A new collection is requested at every stage; this method takes no destination of
			' its own.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
		End Function

		''' <summary>
		''' ユーザ情報のコレクションを移し替える（メモリイメージ）
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">移し替えを開始するインデックス（ゼロオリジン）</param>
		''' <returns>変換先コレクションの最終インデックス（ゼロオリジン）</returns>
		Public Overloads Shared Function MoveCollection( _
			ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
			ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
			ByVal intStartIndex As Integer) As Integer
			' The source is fully converted to a 3.0 collection first. Only then does the 3.0 to
			' 3.2 stage transfer the items into destList from intStartIndex. As a result, the 2.0
			' to 2.3 and 2.3 to 3.0 stages never see destList or the start index.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
		End Function

		''' <summary>
		''' ユーザ情報を変換する
		''' </summary>
		Public Overloads Shared Function ConvertItem( _
					ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CUserInfo) As v3.DataObjectV32.Device.UserAuth.CUserInfo
			' The Nothing is cast to the 2.3 CUserInfo type so that overload resolution picks the
			' overload with that destination type. Because dest is ByVal, a replacement object
			' made by the final stage can only reach the caller through the return value.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CUserInfo)), Nothing), dest)
		End Function

		''' <summary>
		''' ユーザー認証固有設定を変換する
		''' </summary>
		Public Overloads Shared Function ConvertAuthUserSetting( _
										ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
										ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) _
										 As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
			' The nesting is split across lines, but the order is unchanged: the 2.0 to 2.3 call
			' runs first, and dest is consumed only by the outermost 3.0 to 3.2 call.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting( _
			v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
			v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
			source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' トータルカウンターを変換する
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
										ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
			' Total counters go through the CUser stage converters, not the CTrack ones, even
			' though the source and destination types match those used in CTrack.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		'''サイズ別枚数を変換する
		''' </summary>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
										ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
			' Per-size counts take the same route as the total counters above.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function

#End Region

#Region " Confluence Privates "

#End Region

	End Class
End Namespace
