' Converts user-authentication settings and domain info from the V20 object model to V34 by
' chaining three single-step converters. The V20-to-V23 step comes from the v2 DataConvertV23
' library, and the V23-to-V30 and V30-to-V34 steps come from DataConvertV41. Each intermediate
' stage gets a fresh Nothing destination, and the object it returns feeds the next stage. The
' order is fixed because each stage's input type is the previous stage's output type. Only the
' final stage sees the caller's dest.
Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports CBaseObj3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports CBaseObjP4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Imports CBaseObjP1 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports CBaseObjP23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CBaseObjP3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V20toV34.UserAuth
	''' <summary>
	''' Class CAuthSetting
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.CAuthSetting</returns>
		Public Shared Function ConvertItem(ByVal source As CBaseObj2.CAuthSetting, ByRef dest As CBaseObj4.CAuthSetting) As CBaseObj4.CAuthSetting
			' Convert V20 to V23
			Dim tmpSetting23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
			' The returned object, not tmpSetting23, is what moves forward; tmpSetting23 only
			' fills the destination argument of this stage.
			Dim converted23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, tmpSetting23)

			' Convert V23 to V30
			Dim tmpSetting3 As CBaseObj3.CAuthSetting = Nothing
			' converted3 and the caller's dest are all the V34 stage receives.
			Dim converted3 As CBaseObj3.CAuthSetting = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(converted23, tmpSetting3)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(converted3, dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CActiveDirectoryDomainInfo</returns>
		Public Shared Function ConvertList(ByVal source As CBaseObjP1.CActiveDirectoryDomainInfo, ByRef dest As CBaseObjP4.CActiveDirectoryDomainInfo) As CBaseObjP4.CActiveDirectoryDomainInfo
			' Convert V20 to V23
			Dim tmpSetting23 As CBaseObjP23.CActiveDirectoryDomainInfo = Nothing
			' Takes and returns a single CActiveDirectoryDomainInfo argument per version rather
			' than a collection type, run through the same three stages in the same order as
			' ConvertItem.
			Dim converted23 As CBaseObjP23.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, tmpSetting23)

			' Convert V23 to V30
			Dim tmpSetting3 As CBaseObjP3.CActiveDirectoryDomainInfo = Nothing
			' dest is not touched until the final V30toV34 call, which receives it ByRef, so
			' anything that stage assigns to it reaches the caller.
			Dim converted3 As CBaseObjP3.CActiveDirectoryDomainInfo = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(converted23, tmpSetting3)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(converted3, dest)
		End Function

	End Class
End Namespace
