' Maps each of the seven V611 edit-state values to the V515s value of the same name, so the
' mapping does not depend on the two enums sharing numeric values. Any other value matches no
' case. The function then ends without a Return and yields the zero default of the V515s enum.
Namespace V611toV515s.Common

	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
    End Class

End Namespace
