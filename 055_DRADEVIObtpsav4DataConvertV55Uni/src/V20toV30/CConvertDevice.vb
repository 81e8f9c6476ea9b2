Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV30
    ''' <summary>
    ''' Device-level conversion from V20 to V30, delegated entirely to the V30 library's own
    ''' converter.
    ''' </summary>
    Public Class CConvertDevice

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function sets the device property of V20 to V30.
        ''' </summary>
        ''' <param name="_Device">[in]The device.</param>
        ''' <returns>
        '''     <para>Type: Type is mapped Type)</para>
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function DeviceToV30(ByVal _Device As DataObject.CDevice) As CDevice

            ' Unlike the address and admin converters, this skips the V23 step and calls the V30
            ' converter directly with the V20 device.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts device data of V20 to V30.
        ''' </summary>
        ''' <param name="source">[in]The device data. </param>
        ''' <returns>
        '''     <para>Type: V30 device data type is mapped device data type)</para>
        '''     <list type="bullet">
        '''         <item>Related item name: source</item>
        '''     </list>   
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function DataDataToV30(ByVal source As DataObject.Device.CDeviceData) As Device.CDeviceData

            ' Device data likewise goes straight to the V30 library, with no intermediate V23
            ' object.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class
End Namespace
