' Maps each V511s edit-flag value to the V70 enum member of the same name, one case per member.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V511stoV70.Common
	Public Class CCommon

		''' <summary>
		''' 使用可能画面のためのEditFlach変換
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
			' This variable is never assigned, so it holds the V70 enum's default value; it is
			' returned only when no case below matches.
			Dim EditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
			' Matching is by member, not by numeric value, so the two enums may number their
			' members differently. For example, V511s Deleted yields V70 Deleted.
			Select Case objEditFlag
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
			' Reached for any source value outside the seven listed members, giving the V70
			' default instead of raising an error.
			Return EditFlag
		End Function

	End Class
End Namespace
