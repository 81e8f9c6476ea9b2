Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V20toV30
''' <summary>
''' Unlike the other V20toV30 classes here, these calls go straight to the DataConvertV30 layer
''' rather than through V23.
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' Convert Device V20 to V30 (Fully Fill)
    ''' </summary>
    ''' <param name="_Device">CDevice</param>
    ''' <returns>CDevice</returns>
    ''' <remarks>
    ''' <para>Create 2013/03/11</para>
    ''' </remarks>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        ' All of the work, including the fully filled result, comes from the DataConvertV30
        ' V20toV30 converter.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)

    End Function

    ''' <summary>
    ''' Convert V20 to V30 (Fully Fill)
    ''' </summary>
    ''' <param name="source">CDeviceData</param>
    ''' <returns>CDeviceData</returns>
    ''' <remarks>
    ''' <para>Create 2013/03/11</para>
    ''' </remarks>
    Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' Forwards the device data unchanged to the matching DataConvertV30 method.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)

    End Function
End Class
End Namespace
