Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V512stov51.Common
	Public Class CCommon
		''' <summary>
		''' Maps each edit flag by member name, not by numeric value. Any value not listed falls
		''' through the Select, and the function then returns the V51 enum's default zero value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V512s.Device.Common.CEnumDefine.EEditFlag) As V51.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case V512s.Device.Common.CEnumDefine.EEditFlag.Download
					Return V51.Device.Common.CEnumDefine.EEditFlag.Download
				Case V512s.Device.Common.CEnumDefine.EEditFlag.Edit
					Return V51.Device.Common.CEnumDefine.EEditFlag.Edit
				Case V512s.Device.Common.CEnumDefine.EEditFlag.Delete
					Return V51.Device.Common.CEnumDefine.EEditFlag.Delete
				Case V512s.Device.Common.CEnumDefine.EEditFlag.Edited
					Return V51.Device.Common.CEnumDefine.EEditFlag.Edited
				Case V512s.Device.Common.CEnumDefine.EEditFlag.Regist
					Return V51.Device.Common.CEnumDefine.EEditFlag.Regist
				Case V512s.Device.Common.CEnumDefine.EEditFlag.New_
					Return V51.Device.Common.CEnumDefine.EEditFlag.New_

				Case V512s.Device.Common.CEnumDefine.EEditFlag.Empty
					Return V51.Device.Common.CEnumDefine.EEditFlag.Empty

			End Select
		End Function

	End Class
End Namespace
