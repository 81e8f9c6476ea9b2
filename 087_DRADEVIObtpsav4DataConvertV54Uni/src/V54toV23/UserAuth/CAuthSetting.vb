Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V54toV23.UserAuth
''' <summary>
''' Holds only Shared functions and keeps no state between calls.
''' </summary>
Public Class CAuthSetting
	''' ******************************************************************************
	''' <summary>
	''' CAuthSettingのコンバート処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <remarks>CAuthSettingのコンバート処理を実行します</remarks>
	''' ******************************************************************************
	Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CAuthSetting, _
							ByRef dest As DataObject023.Device.UserAuth.CAuthSetting, _
							ByVal IsNeedTrack As Boolean) As DataObject023.Device.UserAuth.CAuthSetting

		' IsNeedTrack reaches only the V54 to V30 stage, which gets Nothing as its destination;
		' the caller's dest goes only to the V30 to V23 stage.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)


	End Function

	''' ******************************************************************************
	''' <summary>
	'''  CActiveDirectoryDomainInfoのコンバート処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <remarks> CActiveDirectoryDomainInfoのコンバート処理を実行します </remarks>
	''' ******************************************************************************
	Public Shared Function ConvertList(ByVal source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
	 	As DataObject023.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CAuthSetting.ConvertList(source))
	End Function
End Class
End Namespace
