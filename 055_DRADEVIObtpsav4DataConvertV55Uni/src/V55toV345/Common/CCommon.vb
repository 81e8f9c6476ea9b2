' Translates a V55 edit flag into the V345 edit flag with the same member name, such as Deleted to
' Deleted.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Namespace V55toV345.Common
	Public Class CCommon

		''' <summary>
		''' The mapping goes by member name rather than numeric value, so the two enums may number
		''' their members differently. Seven members are matched explicitly; any other input falls
		''' through to the uninitialized local, which holds the V345 enum's default value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
			Dim objEditFlagV345 As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return objEditFlagV345
		End Function
	End Class
End Namespace
