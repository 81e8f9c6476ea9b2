' Converts user records, authentication user settings, and type and size counters from V32 to V23
' objects in two stages through V30. Each method is stateless. The first stage turns the V32 input
' into its V30 counterpart, the second stage produces the V23 result, and the Object it returns is
' cast to the declared type. For collections, the full list reaches V30 before the second stage
' runs. For single items, the caller's destination is used only in the second stage.
Namespace V32toV23.UserAuth
	'----------------------------------------------------------------------
	' クラス名	: CUser
	'----------------------------------------------------------------------
	Public Class CUser

		'│CUserインスタンス（コレクション）生成
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceV30)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection)

		End Function


		'│CUserインスタンス（コレクション）隣接間コピー
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

			' The V32 to V30 stage reuses CreateCollection, so the full source list is converted
			' regardless of intStartIndex. Only the second stage receives the start index.
			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)

			' The V30 to V23 MoveCollection receives the caller's destList and start index, and
			' its Integer result is returned unchanged.
			Return v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourceV30, destList, intStartIndex)

		End Function


		'│CUserインスタンス変換
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

			' The first stage gets Nothing as its destination, so the caller's dest plays no part
			' in it.
			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing)

			' dest is ByVal in this method, so a replacement made by the second stage cannot reach
			' the caller's variable; use the returned object instead.
			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)

		End Function


		'│CUserインスタンス変換
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

			' dest is ByRef here and is forwarded to the second stage. A reassignment there
			' reaches the caller only if that method also declares the parameter ByRef.
			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting)

		End Function


		'│CUserインスタンス変換
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(sourceV30, dest)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)

		End Function


		'│CUserインスタンス変換
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(sourceV30, dest)

			' If the second stage returns Nothing, CType gives Nothing. An object of another type
			' makes it throw InvalidCastException.
			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)

		End Function

	End Class
End Namespace
