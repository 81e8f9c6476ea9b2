' Converts authentication settings and Active Directory domain info from the V612 data model to
' the V20 model by nesting three converters: V612 to V30, then V30 to V23, then V23 to V20. The
' output of each stage is passed straight into the next. Only the last stage sees the caller's
' destination object.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V612toV20.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' 認証設定(認証・部門)を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting, _
										   ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
										   ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

			' The two inner stages get Nothing as their destination, so no caller object is
			' involved before the V23 result exists. The caller's dest reaches only the V23-to-V20
			' call. IsNeedTrack is passed only to the V612-to-V30 stage and has no direct effect
			' on the later stages.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
			   DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
			   DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)

		End Function

		''' <summary>
		''' Active Directoryドメイン情報リストを設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Runs the same three-stage chain as ConvertItem but takes no destination object.
			' Whatever the V23-to-V20 list converter returns is handed back unchanged.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
			   DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
			   DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CAuthSetting.ConvertList(source)))

		End Function

	End Class
End Namespace
