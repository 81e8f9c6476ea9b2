' Converts V34 IP filtering settings and their address-range lists to V20 by passing them through
' the V34-to-V30, V30-to-V23 and V23-to-V20 converters in turn.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity

Namespace V34toV20.Admin
	Public Class CIPFiltering
		''' <summary>
		''' Convert V34 CIPFiltering to V20CIPFiltering
		''' </summary>
		Public Shared Function ConvertItem( source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The two inner steps get Nothing as their target, so each builds a fresh intermediate
            ' object; only the last step receives the caller's dest.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                    V30toV23.Admin.CIPFiltering.ConvertItem(
                        V34toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                        Nothing), _
                    dest)
		End Function

		'--------- for list property "Filtering"
		''' <summary>
		''' Convert V34 CFilteringAddressRange to V20 CFilteringAddressRange
		''' </summary>
		Public Shared Function ConvertList(sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Lists have no target parameter, so every stage returns a new list.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                    V30toV23.Admin.CIPFiltering.ConvertList( _
                    V34toV30.Admin.CIPFiltering.ConvertList(sourceList)))

		End Function

	End Class
End Namespace
