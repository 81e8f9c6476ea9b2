' Brings v2 device data up to the V53 level in two separate ways. DevicetoV53 copies five identity
' fields straight into a new V53 device without any chain. DataDatatoV53 runs the device data
' through V20toV23 and V23toV30, and the app option and monochrome flag are used only at the final
' V30toV53 step.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports PluginV2 = DRADEVIO.bt.psa.v2.Plugin
Namespace V20toV53

    Public Class CConvertDevice

#Region "Change From Lower Level To My Level"

        ''' <summary>
        ''' Converts the device to v53.
        ''' </summary>
        ''' <param name="_Device">Device data.</param>
        ''' <returns>Result.</returns>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV2.CDevice) As DataObjectV53.CDevice

            ' A new V53 device is made on each call; any fields other than the five below keep
            ' whatever the constructor sets.
            Dim _ConvertDevice As DataObjectV53.CDevice = New DataObjectV53.CDevice

            ' Direct field copies with no conversion; _Device must not be Nothing.
            _ConvertDevice.FWVersion = _Device.FWVersion
            _ConvertDevice.HostAddress = _Device.HostAddress
            _ConvertDevice.MacAddress = _Device.MacAddress
            _ConvertDevice.ModelName = _Device.ModelName
            _ConvertDevice.SysName = _Device.SysName

            Return _ConvertDevice
        End Function

        ''' <summary>
        ''' Converts the device data to v53.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="oAppOption">The o app option.</param>
        ''' <param name="IsMonochrome">if set to <c>true</c> [is monochrome].</param>
        ''' <returns>Result</returns>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV2.Device.CDeviceData, ByVal oAppOption As PluginV2.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim obj As DataObjectV30.Device.CDeviceData = New DataObjectV30.Device.CDeviceData()
            ' V20toV23 runs first and its v2.3 result feeds V23toV30.
            obj = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption and IsMonochrome are consumed only by this final step.
            Return DataConvertV611.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(obj, oAppOption, IsMonochrome)
        End Function

#End Region

    End Class
End Namespace
