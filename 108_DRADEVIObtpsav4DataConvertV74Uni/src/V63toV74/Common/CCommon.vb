Namespace V63toV74.Common
Public Class CCommon
	''' <summary>
	''' クラス定義名：CCommon
	''' 機能：編集フラグ取得
	''' 備考：なし
	''' </summary>
	''' <param name="objEditFlag">引数1:String:Xmlから取得した編集フラグ</param>
	''' <returns>CEnumDefine.EEditFlag:enumに設定する編集フラグ</returns>
	Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) _
	 As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

		'メソッド内定数領域*************************************************************************
		'処理なし

		'メソッド内変数領域*************************************************************************
		'編集フラグ
		Dim enumEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

		'Select分でEditFlagを判断し、EnumEditFlagをセットする
		Select Case objEditFlag
			' Each V63 flag maps to the V74 flag of the same name.
			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add

			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.none
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.none

			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete

			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Replace
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Replace

			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.AddReplace
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.AddReplace

			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.ReplaceAll
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ReplaceAll

			Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.ReplaceVar
				enumEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ReplaceVar
		End Select

		' A flag with no matching case returns the zero value of the V74 enum, so every new flag
		' needs its own case.
		Return enumEditFlag
	End Function

End Class
End Namespace
