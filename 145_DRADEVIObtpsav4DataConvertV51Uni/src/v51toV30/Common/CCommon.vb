' Maps each V51 edit flag to the V30 flag of the same name, for use wherever edit states are
' carried over between the two models.
Namespace v51toV30.Common
	Public Class CCommon
		'To V30
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			' If a V51 value matches none of the seven cases, retFlag keeps the default value of
			' the V30 enum and that value is returned.
			Dim retFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			' The mapping goes by member name, not by numeric cast, so any difference in the
			' numbers behind the two enums has no effect on the result.
			Select Case objEditFlag
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        retFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return retFlag
		End Function
	End Class
End Namespace
