' Translates a V63 edit flag into the V74 edit flag of the same name, with one Case for each of
' seven named V63 values, so callers get the matching flag back for each of them.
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
		    ' Each branch returns at once, so nothing after the Select runs for these seven
		    ' values.
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
		    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		        Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		End Select

		' Reached only for a value not named in the Select; enumEditFlag is never assigned, so the
		' result is the V74 enum's zero value rather than a matching flag.
		Return enumEditFlag
	End Function

End Class
End Namespace
