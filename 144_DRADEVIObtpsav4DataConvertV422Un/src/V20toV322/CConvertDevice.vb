Imports System


Imports ConvSrcV23 = DRADEVIO.bt.psa.v2.DataObject
Imports ConvSrcV23_Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports ConvDestV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports ConvDestV322_Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device


Namespace V20toV322
	''' <summary>
	''' <remarks>
    ''' Convert from V2.0 object to V3.2.31 and V3.2.35 object
	''' </remarks>
	''' </summary>
    Public Class CConvertDevice

#Region "Convert Device"
        ''' <summary>
        ''' Convert CDevice V2.35.00 or V2.35.01 to CDevice V3.2.31
        ''' </summary>
        ''' <param name="_Device">Object of CDevice V2.35.00 or V2.35.01</param>
        ''' <returns>Return Object CDevice V3.2.31</returns>
        Public Shared Function DeviceToV322(ByVal _Device As ConvSrcV23.CDevice) As ConvDestV322.CDevice
            ' No conversion happens here. The call is passed on unchanged to the same-named method
            ' in DataConvertV322, so this entry point gives the same result.
            Return DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DeviceToV322(_Device)
        End Function

        ''' <summary>
        ''' Convert DeviceData V2.35.00 or V2.35.01 to DeviceData V3.2.31
        ''' </summary>
        ''' <param name="source">Object of DeviceData V2.35.00 or V2.35.01</param>
        ''' <returns>Return Object DeviceData V3.2.31</returns>
        Public Shared Function DataDataToV322(ByVal source As ConvSrcV23_Device.CDeviceData) As ConvDestV322_Device.CDeviceData
            ' This is also passed on unchanged to DataConvertV322. Any change to the result
            ' belongs in that method, not here.
            Return DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DataDataToV322(source)
        End Function
#End Region

    End Class


End Namespace
