' Converts network IP filtering settings from the V30 model to the V20 model through the V23
' model. The V30-to-V23 converter of DataConvertV61 runs first, followed by the V23-to-V20
' converter of DataConvertV23.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV20.Admin

	Public Class CIPFiltering

#Region "ConvertItem"

		''' <summary>
		''' dest is ByRef and is forwarded only to the V23-to-V20 step; the V23 intermediate
		''' receives Nothing.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

			Dim v30CIPFiltering As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = source
			Dim v23CIPFiltering As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

			v23CIPFiltering = v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30CIPFiltering, Nothing)

			Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23CIPFiltering, dest)

		End Function

#End Region

#Region "ConvertList"
		''' <summary>
		''' Takes and returns a CFilteringAddressRange rather than a collection type, and passes it
		''' through the same two steps.
		''' </summary>
		Public Overloads Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Dim v23FilteringAddressRangeCollection As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

			Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23FilteringAddressRangeCollection)

		End Function

#End Region

	End Class

End Namespace
