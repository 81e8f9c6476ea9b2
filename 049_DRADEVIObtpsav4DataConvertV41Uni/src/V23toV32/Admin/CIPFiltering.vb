' Converts IP filtering settings from V23 to V32 by running each value through the V23toV30
' converter and handing that result to the V30toV32 converter.
Namespace V23toV32.Admin

	Public Class CIPFiltering
#Region "[Interface]"

		''' <summary>
		''' The V30 stage gets Nothing as its target, and dest goes only to the final step.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
			Return V30toV32.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' Takes no destination and returns whatever V30toV32.ConvertList gives for the
		''' intermediate V30 address range.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Return V30toV32.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(source))
		End Function

#End Region
	End Class

End Namespace
