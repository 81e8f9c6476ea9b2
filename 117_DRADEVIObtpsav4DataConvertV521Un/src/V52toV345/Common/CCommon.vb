' Holds shared helper code for the conversion; its one function maps an edit flag onto the same
' enum member.
Namespace V52toV345.Common

	'-------------------------------------------------------------------------------
	'  クラス名：Common.CCommon
	'  機能    ：共通関数等のクラス
	'-------------------------------------------------------------------------------
	Public Class CCommon

		''' <summary>
		''' Each of the seven listed flags comes back unchanged, so Modified in gives Modified out.
		''' Any other value matches no Case and leaves retEditFlag at its default, the enum value
		''' whose underlying number is zero.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

			Dim retEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return retEditFlag

		End Function

	End Class

End Namespace
