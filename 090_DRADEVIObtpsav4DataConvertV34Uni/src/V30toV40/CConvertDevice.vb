Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V30toV40
    ''' <summary>
    ''' Thin wrapper so callers in this namespace reach the shared device converter; no conversion
    ''' logic lives here.
    ''' </summary>
    Public Class CConvertDevice

        ' ******************************************************************************
        ' * Function Name   :DeviceToV40
        ' *
        ' *
        ' * Return Value    :CDevice      Ver4.0 Class
        ' *      
        ' * Input Value     :CDevice      Ver3.0 Class
        ' * 
        ' * Output Value    :CDevice      Ver4.0 Class
        ' *
        ' * Description     :Converting Ver3.0 Device to V40 Device
        ' ******************************************************************************
        Public Overloads Shared Function DeviceToV40(ByVal _Device As DataObjectV30.CDevice) As CDevice

            ' The full namespace is required: this class is also named CConvertDevice, so an
            ' unqualified call would resolve to this method and recurse without end.
            Return DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DeviceToV40(_Device)

        End Function

        ' ******************************************************************************
        ' * Function Name   :DataDataToV40
        ' *
        ' *
        ' * Return Value    :CDeviceData      Ver4.0 Class
        ' *      
        ' * Input Value     :CDeviceData      Ver3.0 Class
        ' * 
        ' * Output Value    :CDeviceData      Ver4.0 Class
        ' *
        ' * Description     :Converting Ver3.0 DeviceData to V40 DeviceData
        ' ******************************************************************************
        Public Overloads Shared Function DataDataToV40(ByVal source As DataObjectV30.Device.CDeviceData) As DataObjectV40.Device.CDeviceData

            ' Uses the same full qualification as DeviceToV40; the result is exactly what the
            ' shared converter returns.
            Return DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DataDataToV40(source)

        End Function

    End Class
End Namespace
