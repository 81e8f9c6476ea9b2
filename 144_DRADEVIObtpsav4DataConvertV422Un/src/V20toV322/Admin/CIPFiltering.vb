Namespace V20toV322.Admin
	''' <summary>
	''' Conversion Class
	''' </summary>
	''' <remarks>
	''' This class is to convert the older version of class to the newer version of class.
	''' </remarks>
	Public Class CIPFiltering

		''' <summary>
		''' Convert IPFiltering
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted IPFiltering</returns>
		Public Shared Function ConvertItem( _
				 ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
				 ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering

			' The conversion runs V2.0 to V2.3 to V4.0 to V3.2.2, innermost first. The
			' intermediate steps get Nothing, so only the caller's ByRef dest is handed to the
			' final V40toV322 step.
			Return v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem( _
					  v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem( _
					  v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' Convert Filtering Address Range
		''' </summary>
		''' <param name="source">Source data</param>
		''' <returns>Converted Filtering Address Range</returns>
		Public Shared Function ConvertList( _
				  ByVal source As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' The range follows the same three-step route but takes no destination, so each step
			' returns a new object.
			Return v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList( _
						v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList( _
						v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

		End Function

	End Class
End Namespace
