' Converts a whole V30 device, and separately its device data, to V20 in one hop each. Both
' methods call the V30toV20 CConvertDevice of the V30 converter library and return its result
' directly.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV20

    ''' <summary>
    '''CDevice変換クラスを表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceの変換を行う
        ''' </summary>
        ''' <param name="_Device">変換前のCDevice</param>
        ''' <returns>変換後のCDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice

            Dim result As v2.DataObject.CDevice
            ' Unlike the other V30toV20 converters in this document, no V23 intermediate is built.
            ' _Device is passed on as received, and no exception is caught.
            result = v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
            Return result
        End Function


        ''' <summary>
        ''' CDeviceDataの変換を行う
        ''' </summary>
        ''' <param name="source">変換前のCDeviceData</param>
        ''' <returns>変換後のCDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData

            Dim result As v2.DataObject.Device.CDeviceData
            ' Device data likewise goes straight to the V30 library's DataDataToV20, so that
            ' method's behavior shows through here unchanged.
            result = v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
            Return result

        End Function

    End Class

End Namespace
