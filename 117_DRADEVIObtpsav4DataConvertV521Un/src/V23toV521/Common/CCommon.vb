' Holds helpers shared by the V23-to-V521 code. One maps V23 edit flags to their V521 counterparts
' by name; the other turns string parameters into booleans.
Imports CEnumDefineV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports CEnumDefineV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V23toV521.Common
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.Common.CCommon
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefineV23.EEditFlag) As CEnumDefineV52.EEditFlag
			Dim objV50 As CEnumDefineV52.EEditFlag
			' Each of the seven V23 flags maps to the V52 flag of the same name. Any other value
			' leaves objV50 at its default, which is the V52 enum's zero value.
			Select Case objEditFlag
				Case CEnumDefineV23.EEditFlag.Modified
					objV50 = CEnumDefineV52.EEditFlag.Modified
				Case CEnumDefineV23.EEditFlag.Appended
					objV50 = CEnumDefineV52.EEditFlag.Appended
				Case CEnumDefineV23.EEditFlag.Deleted
					objV50 = CEnumDefineV52.EEditFlag.Deleted
				Case CEnumDefineV23.EEditFlag.Registered
					objV50 = CEnumDefineV52.EEditFlag.Registered
				Case CEnumDefineV23.EEditFlag.NotRegistered
					objV50 = CEnumDefineV52.EEditFlag.NotRegistered
				Case CEnumDefineV23.EEditFlag.OnError
					objV50 = CEnumDefineV52.EEditFlag.OnError
				Case CEnumDefineV23.EEditFlag.OnErrorDuplicate
					objV50 = CEnumDefineV52.EEditFlag.OnErrorDuplicate
			End Select
			Return objV50
		End Function

		''' <summary>
		''' Convert string value to boolean value
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In VB this comparison is also True for Nothing, so both Nothing and "" give False.
			If strParam = "" Then
				Return False
			End If

			' Uses VB string-to-Boolean conversion. "True" or "false" in any case work, "1" gives
			' True, "0" gives False, and text such as "yes" throws InvalidCastException.
			Return CType(strParam, Boolean)
		End Function

	End Class
End Namespace
