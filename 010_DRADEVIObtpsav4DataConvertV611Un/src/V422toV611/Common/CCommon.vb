Imports System.Collections.Generic
Namespace V422toV611.Common
	Public Class CCommon

		''' <summary>
		''' Maps each member by name rather than numeric value, so either enum can be renumbered
		''' without breaking the mapping. A new V422 member needs its own Case.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.ADD
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.ADD
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NONE
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NONE
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.REPLACE
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.REPLACE
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.REMOVE
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.REMOVE
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.REMOVE_ALL
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.REMOVE_ALL
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.UPDATE
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.UPDATE
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.GMT
					Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.GMT
				' For an enum, Nothing is its zero value, so an unmapped flag becomes whichever
				' V611 member equals 0.
				Case Else
					Return Nothing
			End Select
		End Function
	End Class

End Namespace
