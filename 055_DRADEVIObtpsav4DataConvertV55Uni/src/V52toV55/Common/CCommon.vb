' Holds helpers shared by the V52-to-V55 converters. Its one function maps edit-state enum values
' between the two versions.
Namespace V52toV55.Common
	''' <summary>
	''' コモンのメソッドを持つクラス
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' 2012.12.28 Warning IF #11278
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
			' Each V52 edit flag maps to the V55 member of the same name, matched case by case
			' rather than by numeric cast. A value outside these seven cases reaches the end of
			' the function without a Return and yields the default V55 enum value, zero.
			Select Case objEditFlag
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
	End Class
End Namespace
