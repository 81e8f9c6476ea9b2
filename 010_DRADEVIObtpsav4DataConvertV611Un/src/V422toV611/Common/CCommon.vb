' Maps a V422 edit flag to the V611 edit flag of the same name, with one Case per member.
Imports System.Collections.Generic
Namespace V422toV611.Common
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				' Any value not listed above lands here. Returning Nothing from an enum-typed
				' function yields the enum's default value of zero, whichever V611 member has that
				' value, if any.
				Case Else
					Return Nothing
			End Select
		End Function
	End Class

End Namespace
