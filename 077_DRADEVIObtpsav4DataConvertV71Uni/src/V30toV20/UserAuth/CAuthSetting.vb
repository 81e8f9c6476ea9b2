' Converts authentication-type settings and Active Directory domain information from V30 to the
' unversioned DataObject model. It chains the V30-to-V23 converter with the V23-to-V20 converter.
' Both methods return the second converter's result directly and keep no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20.UserAuth

	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     認証種別情報変換クラス
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Class CAuthSetting

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     認証種別情報の変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <returns>DataObjectV20</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting
			' The V23 intermediate is built with Nothing as its destination, so only the
			' V23-to-V20 step sees the caller's ByRef dest.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest))
		End Function

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     Active Directoryドメイン情報設定処理
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' This takes and returns a single domain-info object. The V23 object from the inner
			' call is passed straight to the V23-to-V20 ConvertList.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)))
		End Function

	End Class
End Namespace
