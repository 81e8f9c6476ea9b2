' Shared helpers used by the V322 to V611 converters. One maps a V322 edit flag onto the V611 flag
' of the same name. The other turns the string-typed V322 settings into Booleans.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V322toV611.Common
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

			Select Case objEditFlag
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return CEnumDefine.EEditFlag.Modified
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return CEnumDefine.EEditFlag.Appended
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return CEnumDefine.EEditFlag.Registered
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return CEnumDefine.EEditFlag.OnError
			    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return CEnumDefine.EEditFlag.OnErrorDuplicate
				' Unlisted values reach the end of the function without a Return, so the caller
				' receives the V611 enum's default value of 0.
				Case Else


			End Select

		End Function

		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' VB string equality treats Nothing as equal to "", so both an empty and a Nothing
			' parameter give False.
			If strParam = "" Then
				Return False
			Else
				' CType accepts "True" and "False" in any letter case, and numeric text such as
				' "0" (False) or "1" (True). Any other text throws InvalidCastException.
				Return CType(strParam, Boolean)
			End If

		End Function

	End Class
End Namespace
