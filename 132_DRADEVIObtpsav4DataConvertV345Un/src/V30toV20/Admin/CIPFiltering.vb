' Converts V3.0 network IP filtering settings to V2.0 by chaining this library's V30toV23
' converter with the DataConvertV23 library's V23toV20 converter. The V2.3 object in between is
' discarded after each call.
Namespace V30toV20.Admin
	Public Class CIPFiltering
#Region "Public function"
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                DataConvertV345.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function
        ''' <summary>
        ''' Despite its name, ConvertList takes a single CFilteringAddressRange object rather than a
        ''' collection. Neither stage gets a destination to reuse, so the V2.0 result is whatever
        ''' that stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                DataConvertV345.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
#End Region
	End Class
End Namespace
