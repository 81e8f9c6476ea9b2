' Both methods map V31 values to V40 values by delegating to
' v4.DataConvertV40.UnityToUnity.V31toV40.Common.CCommon, turning a V31 edit flag into the V40
' enum and a string parameter into a Boolean.
Namespace V31toV40.Common
	Public Class CCommon

		''' <summary>
		''' [Method]Get EditFlag
		''' </summary>
		''' <param name="objEditFlag">EditFlag</param>
		''' <returns>EditFlag value</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

			Dim intEditFalg As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag = v4.DataConvertV40.UnityToUnity.V31toV40.Common.CCommon.GetEditFlag(objEditFlag)

			Return intEditFalg
		End Function

		''' <summary>
		''' Which strings count as True, and how empty or Nothing input is handled, is decided only
		''' by the delegated ChengeBoolean.
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			Dim blnResult As Boolean = v4.DataConvertV40.UnityToUnity.V31toV40.Common.CCommon.ChengeBoolean(strParam)
			Return blnResult
		End Function

	End Class
End Namespace
