' Maps a v54 edit flag onto the v612 edit flag of the same name, with no shared state.
Namespace V54toV612.Common
	Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven known flags has its own case. Any other value falls through the
			' Select without a Return, so the function returns the enum's default, zero, value.
			Select Case (objEditFlag)
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
