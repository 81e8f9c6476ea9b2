Imports V23Network = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network 'V23 namespace
Imports V30Network = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network 'V30 namespace


Namespace V30toV23.Admin
	''' <summary>
	''' Forwards IP filtering conversion from V30 to V23 to the V30 converter. No value is changed
	''' in this class.
	''' </summary>
	Public Class CIPFiltering

#Region "Methods added For Unity Addressing"

		''' <summary>
		''' Convert device IPFiltering item from V30 to V23.
		''' </summary>
		''' <param name="source">Source IPFiltering Item: V30</param>
		''' <param name="dest">Destination IPFiltering Item: V23</param>
		''' <returns>IPFiltering Item: V23</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertItem( _
				ByVal source As V30Network.CIPFiltering, _
				ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
		) As V23Network.CIPFiltering
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert device IPFiltering list from V30 to V23.
		''' </summary>
		''' <param name="sourceList">Source IPFiltering List: V30</param>
		''' <returns>IPFiltering List: V23</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertList( _
				ByVal sourceList As V30Network.Parameter.CFilteringAddressRange _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Takes and returns a single CFilteringAddressRange, not a collection.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
		End Function


#End Region

	End Class
End Namespace
