' Provides shared helpers for the V2.3-to-V4.2.1 conversions: one translates the V2.3 edit-state
' flag to the V4.2.1 flag of the same name, and one turns a setting string into a Boolean.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V23toV421.Common
	''' <summary>
	''' To Define common function
	''' </summary>
	Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
			Dim tmpEditFlag As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven V2.3 flags maps by name; a value matching no Case leaves
			' tmpEditFlag at the enum's default zero value.
			Select Case objEditFlag
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
					tmpEditFlag = CEnumDefine.EEditFlag.Modified
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					tmpEditFlag = CEnumDefine.EEditFlag.Appended
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
					tmpEditFlag = CEnumDefine.EEditFlag.Deleted
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					tmpEditFlag = CEnumDefine.EEditFlag.Registered
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					tmpEditFlag = CEnumDefine.EEditFlag.NotRegistered
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
					tmpEditFlag = CEnumDefine.EEditFlag.OnError
				Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					tmpEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
			Return tmpEditFlag
		End Function

		''' <summary>
		''' To change String to Boolean
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic, Nothing compares equal to "", so both an empty string and Nothing
			' return False without reaching CBool.
			If strParam = "" Then
				Return False
			End If
			' CBool accepts "True"/"False" in any case and numeric text, so "0" gives False and
			' "1" gives True; other text throws InvalidCastException.
			Return CBool(strParam)
		End Function

	End Class
End Namespace
