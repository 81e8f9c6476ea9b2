' Converts version 2.0 account-track data into version 3.2 objects. This covers track info items
' and their collections, track settings, total counters and per-size counters. Every method nests
' three stage converters (2.0 to 2.3, 2.3 to 3.0, 3.0 to 3.2) and returns the last stage's result
' as is. The 2.3 and 3.0 intermediates pass straight from one call into the next and are not
' stored. The class holds no fields, so its methods share no state and need no call order.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V20toV32.UserAuth
	Public Class CTrack

#Region " Confluence Publics "

		''' <summary>
		''' アカウントトラック情報のコレクションを作成する（メモリイメージ）
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換先コレクション</returns>
		Public Overloads Shared Function CreateCollection( _
					ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
			' All three stages use CreateCollection, so no caller-supplied destination takes part.
			' The result is whatever the 3.0 to 3.2 stage builds.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function

		''' <summary>
		''' アカウントトラック情報のコレクションを移し替える（メモリイメージ）
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">移し替えを開始するインデックス（ゼロオリジン）</param>
		''' <returns>変換先コレクションの最終インデックス（ゼロオリジン）</returns>
		Public Overloads Shared Function MoveCollection( _
					ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Only the last stage moves items. The first two stages build 2.3 and 3.0 collections
			' from the whole source list. The 3.0 to 3.2 stage then places the items into destList
			' starting at intStartIndex. The index it reports is returned unchanged.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
		End Function

		''' <summary>
		''' アカウントトラック情報を変換する
		''' </summary>
		Public Overloads Shared Function ConvertItem( _
					ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CTrackInfo) As v3.DataObjectV32.Device.UserAuth.CTrackInfo
			' The typed Nothing selects the ConvertItem overload whose destination is a 2.3
			' CTrackInfo, because a bare Nothing could match more than one overload. Here dest is
			' ByVal, unlike most methods in this class, so callers should rely on the return value
			' rather than on their own variable changing.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CTrackInfo)), Nothing), dest)
		End Function

		''' <summary>
		''' アカウントトラック設定を変換する
		''' </summary>
		Public Overloads Shared Function ConvertTrackSetting( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
			' Track settings take the same chain, with Nothing for both intermediate destinations
			' and dest only at the 3.0 to 3.2 step.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' トータルカウンターを変換する
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
			' Counter values are neither summed nor rescaled here; any change to them comes from
			' the stage converters.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		'''サイズ別枚数を変換する
		''' </summary>
		Public Overloads Shared Function ConvertSizeCounter( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
			' Per-size counts pass through the same three steps as the total counters.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function

#End Region

#Region " Confluence Privates "

#End Region

	End Class
End Namespace
