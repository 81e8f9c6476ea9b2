' Maps a 5.1.2s edit-state flag to the 5.1 flag with the same member name.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V512stov51.Common
	Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As V512s.Device.Common.CEnumDefine.EEditFlag) As V51.Device.Common.CEnumDefine.EEditFlag
			' Each case maps by member name, not by numeric value, so the two enums may number
			' their members differently. A value not listed falls out of the Select, and the
			' function then returns the default value of the 5.1 enum type, which is numeric zero.
			Select Case objEditFlag
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return V51.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return V51.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return V51.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return V51.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return V51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return V51.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case V512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return V51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
