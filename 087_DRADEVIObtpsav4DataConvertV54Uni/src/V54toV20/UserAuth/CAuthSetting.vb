Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject020 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Namespace V54toV20.UserAuth
''' <summary>
''' Holds only Shared functions and no fields; ConvertItem and ConvertList do not depend on each
''' other, so either can be used alone.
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
							ByRef dest As DataObject020.Device.UserAuth.CAuthSetting, _
							ByVal IsNeedTrack As Boolean) As DataObject020.Device.UserAuth.CAuthSetting

		'DataObjectV5→DataObjectV3
		Dim authV30 As DataObject030.Device.UserAuth.CAuthSetting = _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

		'DataObjectV3→DataObjectV2.3
		Dim authV23 As DataObject023.Device.UserAuth.CAuthSetting = _
			DataConvertV54.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(authV30, Nothing)

		'DataObjectV2.3→DataObjectV2.0
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(authV23, dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	'''  CActiveDirectoryDomainInfoのコンバート処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <remarks> CActiveDirectoryDomainInfoのコンバート処理を実行します </remarks>
	''' ******************************************************************************
	Public Shared Function ConvertList(ByVal source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
	 	As DataObject020.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

		'DataObjectV5→DataObjectV3→DataObjectV2.3
		Dim infoV23 As DataObject023.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
			DataConvertV54.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CAuthSetting.ConvertList(source))

		'DataObjectV2.3→DataObjectV2.0
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(infoV23)
	End Function
End Class
End Namespace
