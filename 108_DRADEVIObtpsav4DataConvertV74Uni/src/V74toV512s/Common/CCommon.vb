' Maps an edit flag from the V74 enum to the V512s member of the same name, case by case, so the
' mapping goes by name, not by numeric value. The seven listed members map one to one. A value
' outside them falls out of the Select, and the function returns the target enum's default value.
Namespace V74toV512s.Common
	Public Class CCommon

		Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
			' A member added to either enum needs a matching Case here.
			Select Case objEditFlag
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class

End Namespace
