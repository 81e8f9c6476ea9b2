Option Explicit On
Option Strict On
Namespace V20toV322
    ''' <summary>
    '''     Convert Device V20 object to V322 object.
    ''' </summary>
    Public Class CConvertDevice

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Device V20 object to V322 object.
        ''' </summary>
        ''' <param name="_Device">object to be convert</param>
        ''' <returns> V322 object.</returns>
        ''' ------------------------------------------------------------------------------------------
        Public Shared Function DeviceToV322(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV322.CDevice
            ' Forwards unchanged to the converter of the same name in DataConvertV322. This class
            ' adds no conversion of its own, so device-level changes belong there.
            Return v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DeviceToV322(_Device)
        End Function 'DeviceToV322
        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Device Data From V20 to V322 object.
        ''' </summary>
        ''' <param name="source">Data in v20.</param>
        ''' <returns> V322 object.</returns>
        ''' ------------------------------------------------------------------------------------------
        Public Shared Function DataDataToV322(ByVal source As v2.DataObject.Device.CDeviceData) _
                As v4.DataObjectV322.Device.CDeviceData


            ' Forwards the device data object in the same way, again with no conversion added
            ' here.
            Return v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DataDataToV322(source)

        End Function 'DataDataToV322

    End Class 'CConvertDevice
End Namespace
