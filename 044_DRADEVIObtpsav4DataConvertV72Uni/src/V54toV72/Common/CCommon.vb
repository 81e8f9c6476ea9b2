' Maps the V54 edit-flag enum to the V72 edit-flag enum by matching each named member to its V72
' namesake.
Imports V54DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports V72DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V54toV72.Common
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
			Dim objReturn As V72DeviceCommon.CEnumDefine.EEditFlag

			' Each of the seven named V54 flags returns the V72 member of the same name, so the
			' mapping goes by name, not by numeric value.
			Select Case objEditFlag
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.Modified
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.Modified
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.Appended
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.Appended
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.Deleted
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.Deleted
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.Registered
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.Registered
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.NotRegistered
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.NotRegistered
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.OnError
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.OnError
			    Case V54DeviceCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return V72DeviceCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			' Any other V54 value falls through to here and yields objReturn, which was never
			' assigned and so holds the V72 enum's zero value.
			Return objReturn

		End Function
#End Region

#End Region

	End Class
End Namespace
