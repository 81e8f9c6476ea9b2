Namespace V52toV345.Common

	'-------------------------------------------------------------------------------
	'  クラス名：Common.CCommon
	'  機能    ：共通関数等のクラス
	'-------------------------------------------------------------------------------
	Public Class CCommon

		''' <summary>
		''' Maps each EEditFlag member to the same member. A value outside the seven cases falls
		''' through and returns the enum default, 0, rather than the input.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

			Dim retEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NEW
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NEW
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.MODIFIED
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.MODIFIED
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NEW_DELETED
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NEW_DELETED
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ORIGINAL
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ORIGINAL
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NOTHING
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NOTHING
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NEW_MODIFIED
					retEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NEW_MODIFIED
			End Select

			Return retEditFlag

		End Function

	End Class

End Namespace
