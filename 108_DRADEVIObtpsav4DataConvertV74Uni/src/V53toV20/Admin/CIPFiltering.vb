' Converts IP filtering settings from the V53 data objects to the V2.0 ones by passing them
' through the V53-to-V30, V30-to-V23 and V23-to-V20 converters in turn.
Option Strict Off
Option Explicit On


Namespace V53toV20.Admin
	
	
    Public Class CIPFiltering
        ''' <summary>
        ''' Both intermediate steps receive Nothing as their target, and only the last step receives
        ''' the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Converts a single address-range object along the same chain. No destination is taken, so
        ''' each stage returns its own result to the next.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function

	End Class
End Namespace
