Imports V54DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports V72DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V54toV72.Common
	''' <summary>
	''' Shared helpers for values common to several converted objects.
	''' </summary>
	Public Class CCommon

#Region "Shared Conversion Function"

#Region "GetEditFlag"
		' --------------------------------------------------------------------------------
		' [Function]	Convert EditFlag Enumerate Type
		'
		' [Argument]    objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag  : Source Enumerate Type Object
		'
		' [Return]      DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag  : EditFlag
		' --------------------------------------------------------------------------------
		Public Shared Function GetEditFlag(ByVal objEditFlag As V54DeviceCommon.CEnumDefine.EEditFlag) _
								As V72DeviceCommon.CEnumDefine.EEditFlag
			' objReturn starts at the enum's default (underlying value 0). Any source value not
			' listed below falls through and returns that default.
			Dim objReturn As V72DeviceCommon.CEnumDefine.EEditFlag

			' Maps by member name, not by numeric value, so the V54 and V72 enums need not share
			' underlying numbers.
			Select Case objEditFlag
				Case V54DeviceCommon.CEnumDefine.EEditFlag.Add : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.Add
				Case V54DeviceCommon.CEnumDefine.EEditFlag.Delete : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.Delete
				Case V54DeviceCommon.CEnumDefine.EEditFlag.Edit : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.Edit
				Case V54DeviceCommon.CEnumDefine.EEditFlag.NC : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.NC
				Case V54DeviceCommon.CEnumDefine.EEditFlag.OK : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.OK
				Case V54DeviceCommon.CEnumDefine.EEditFlag.OnlyMe : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.OnlyMe
				Case V54DeviceCommon.CEnumDefine.EEditFlag.ReadOnly : objReturn = V72DeviceCommon.CEnumDefine.EEditFlag.ReadOnly
			End Select

			Return objReturn

		End Function
#End Region

#End Region

	End Class
End Namespace
