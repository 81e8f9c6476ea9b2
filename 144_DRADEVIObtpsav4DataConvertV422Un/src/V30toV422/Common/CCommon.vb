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
			' A source value not listed below leaves this at the V422 enum's zero value.
			Dim enmEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ADD
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.ADD
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.INITIAL
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.INITIAL
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UPDATE
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.UPDATE
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DELETE
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.POSTDELETE
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.POSTDELETE
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.CONVERT
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CONVERT
				Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.WENT
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.WENT
			End Select
			Return enmEditFlag
		End Function

		''' <summary>
		''' 文字列変換
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' Nothing also compares equal to String.Empty here, so a missing value reads as False
			' too.
			If strParam = String.Empty Then
				Return False
			End If
			' "True" or "False" in any case and numeric text convert, zero giving False; any other
			' text throws InvalidCastException.
			Return CType(strParam, Boolean)
		End Function

	End Class

End Namespace
