' Converts network IP filtering settings and filtering address ranges from the 3.22 object model
' to the 2.3 model. The data passes first through the 4.0 form, then on to 2.3, with no logic of
' its own.
Option Explicit On
Option Strict On

Namespace V322toV23.Admin
	''' <summary>
	''' data conversion class
	''' </summary>
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
										  ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
									   As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
			' Nothing is the destination for the 4.0 stage, so only the 2.3 stage receives the
			' caller's dest. dest is forwarded ByRef, so a replacement assigned there reaches the
			' caller.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertItem(source, Nothing)
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Admin.CIPFiltering.ConvertItem(intermediate, dest)
		End Function

		''' <summary>
		''' The address range takes the same two stages. It has no destination parameter, so the
		''' result is available only as the return value.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertList(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Admin.CIPFiltering.ConvertList(intermediate)
		End Function

	End Class
End Namespace
