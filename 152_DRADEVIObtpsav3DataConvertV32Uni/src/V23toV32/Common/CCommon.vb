' Holds shared helpers for the V2.3-to-V3.2 conversion: a one-to-one edit flag mapping, and a
' string-to-Boolean conversion that treats an empty string as False.
Namespace V23toV32.Common
	''' <summary>
	''' 共通Class
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon
		''' <summary>
		''' EditFlag
		''' </summary>
		''' <param name="objEditFlag">V2 EditFlag</param>
		''' <returns>V3.2 EditFlag</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven listed V2.3 flags maps to the V3.2 flag of the same name. Any
			' other value falls out of the Select, and the function returns the enum's default
			' zero value.
			Select Case objEditFlag
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
				Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic, Nothing compares equal to an empty string, so a Nothing argument
			' also returns False.
			If strParam = "" Then
				Return False
			Else
                ' CBool accepts True or False in any case and also numeric text, so "0" gives
                ' False and "5" gives True. Text such as "yes" throws InvalidCastException.
                Return CBool(strParam)
			End If
		End Function
	End Class
End Namespace
