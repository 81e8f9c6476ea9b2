' Converts track records, track settings, and type and size counters from V32 to V23 objects by
' routing each one through the V30 form. A V32 to V30 converter runs first and a V30 to V23
' converter finishes. No state is kept between calls, so the methods can be called in any order.
' Collection methods convert the whole source list to V30 before the second hop sees any of it.
' Single-item methods give the caller's destination only to the second hop.
Namespace V32toV23.UserAuth
	'----------------------------------------------------------------------
	' クラス名	: CTrack
	'----------------------------------------------------------------------
	Public Class CTrack

		'│CTrackインスタンス（コレクション）生成
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceV30)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection)

		End Function


		'│CTrackインスタンス（コレクション）隣接間コピー
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

			' The whole list is converted to V30 up front. intStartIndex is not used at this
			' stage; it is passed untouched to the second hop along with the caller's destList.
			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)

			' The Integer returned by the V30 to V23 MoveCollection is handed back unchanged.
			Return v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceV30, destList, intStartIndex)

		End Function


		'│CTrackインスタンス変換
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

			' Nothing is passed as the intermediate destination, so the caller's dest is used only
			' in the next step.
			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

			' Unlike its sibling methods, this one takes dest ByVal. If the second hop replaces
			' its parameter, the caller's variable stays as it was, so callers should use the
			' return value.
			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)

		End Function


		'│CTrackインスタンス変換
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

			' dest is ByRef and is forwarded as is. A new object assigned by the V30 to V23 method
			' reaches the caller's variable only if that method also takes it by reference.
			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting)

		End Function


		'│CTrackインスタンス変換
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)

		End Function


		'│CTrackインスタンス変換
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)

		End Function

	End Class
End Namespace
