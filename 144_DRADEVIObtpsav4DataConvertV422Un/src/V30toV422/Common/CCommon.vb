' Shared helpers for the V3.0-to-V4.22 converters. GetEditFlag translates the edit-state
' enumeration member by member, and ChengeBoolean turns the string flags of V3.0 objects into
' Booleans.
Imports System.Text
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V30toV422.Common
	Public Class CCommon

		''' <summary>
		''' 編集状態変換
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
			' This stays unassigned when objEditFlag matches none of the seven cases, so such
			' input returns the enumeration's zero value.
			Dim enmEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
			Return enmEditFlag
		End Function

		''' <summary>
		''' 文字列変換
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic a Nothing string also equals String.Empty, so both Nothing and ""
			' return False.
			If strParam = String.Empty Then
				Return False
			End If
			' CType accepts "True" or "False" in any case, and numeric text, where zero gives
			' False and any other number gives True; any other text throws InvalidCastException.
			Return CType(strParam, Boolean)
		End Function

	End Class

End Namespace
