Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity

Namespace V34toV20
	''' <summary>
	''' Whole device conversion from V34 to V20 is forwarded to the DataConvertV34 converter of the
	''' same name. This class adds no mapping of its own.
	''' </summary>
	Public Class CConvertDevice

        '================================ 
		'--------- for device
        '================================

		''' <summary>
		''' Convert V34 device to V20 device
		''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV34.CDevice) As DataObject.CDevice

            Return DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DeviceToV20(_Device)

		End Function

        ''' <summary>
        ''' Convert V34 Device.CDeviceData to V20 Device.CDeviceData
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV34.Device.CDeviceData) As DataObject.Device.CDeviceData

            Return DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DataDataToV20(source)

        End Function
    End Class
End Namespace
