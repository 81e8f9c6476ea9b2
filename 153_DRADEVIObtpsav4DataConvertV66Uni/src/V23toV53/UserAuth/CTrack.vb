' Converts track information, and its setting and counter parameters, from the V23 object model to
' the V53 model by chaining two existing converters: V23toV30, then V30toV53. Every method first
' builds an intermediate V30 object or collection from the source. It hands only that to the
' V30toV53 method of the same name and returns that method's result as is. The class holds no
' state, so calls may come in any order. All field mapping, checks and error codes come from the
' two stages it composes.
Option Explicit On
Option Strict On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity


Namespace V23toV53.UserAuth
	Public Class CTrack

#Region " トラック情報 "

		''' <summary>
		''' トラック情報コレクション生成
		''' </summary>
		''' <param name="sourceList">ログイン情報コレクション（旧形式）</param>
		''' <returns>ログイン情報コレクション</returns>
		Public Shared Function CreateCollection( _
					ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
					) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            ' Holds the V30 collection built from the source; the second stage reads only this,
            ' never sourceList itself.
            Dim objList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection 'V3用
            Dim objListReturn As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection 'V4用

			'V2→V3
			objList = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

			'V3→V4
			objListReturn = V30toV53.UserAuth.CTrack.CreateCollection(objList)

			' The V53 collection is exactly what V30toV53 created; nothing is added or checked
			' here.
			Return objListReturn
		End Function

		''' <summary>
		''' トラック情報コレクション生成
		''' </summary>
		''' <param name="sourceList">転送元パブリック情報コレクション</param>
		''' <param name="destList">転送先パブリック情報コレクション</param>
		''' <param name="intStartIndex">転送開始インデックス</param>
		''' <returns>エラーコード</returns>
		Public Shared Function MoveCollection( _
					ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
					ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
					ByVal intStartIndex As Integer _
					) As Integer
            ' The whole source list is turned into V30 first, so intStartIndex and the returned
            ' error code concern only the second stage, which receives destList to fill.
            Dim objList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection '変換用V3コレクション

			'V2→V3
			objList = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

			'V3→V4
			Return V30toV53.UserAuth.CTrack.MoveCollection(objList, destList, intStartIndex)

		End Function


		''' <summary>
		''' トラック情報アイテム変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換先インスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' The first stage is given Nothing as its destination, so the caller's dest reaches
            ' only the V30toV53 stage; because dest is ByVal, any replacement object made
            ' downstream is visible to the caller only through the return value.
            Dim objUserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo '変換用V3

			'V2→V3
            objUserInfo = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

			'V3→V4
            Return V30toV53.UserAuth.CTrack.ConvertItem(objUserInfo, dest)

		End Function

#End Region

#Region " 設定情報取得 "

		''' <summary>
		''' Track settings take the same two hops; unlike ConvertItem, dest is ByRef and is passed
		''' on to the V30toV53 stage.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim objTrackSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting '変換用V3

			'V2→V3
            objTrackSetting = V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

			'V3→V4
			Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(objTrackSetting, dest)

		End Function

		''' <summary>
		''' Type counters go through the CTrack converters of both stages; CUser has a method with
		''' the same parameter types that goes through the CUser converters instead.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim objTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter '変換用V3

			'V2→V3
            objTypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

			'V3→V4
			Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(objTypeCounter, dest)

		End Function

		''' <summary>
		''' Size counters follow the same two-step path, with Nothing as the first stage's
		''' destination and the caller's dest used only by the second.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim objSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter '変換用V3

			'V2→V3
            objSizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

			'V3→V4
			Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(objSizeCounter, dest)

		End Function


#End Region

	End Class
End Namespace
