Imports InDataV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports OutDataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports OutDataV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports PluginV20 = DRADEVIO.bt.psa.v2.Plugin
Imports ConvDevItemV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice
Imports ConvDevItemTo30 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V50toV30.CConvertDevice
Imports ConvDevItemFrom30 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23.CConvertDevice

Namespace V50toV20
    ''' <summary>
    ''' Convert from CDevice of V5.0 to CDevice of V2.0
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        '''  Convert from CDevice of V5.0 to CDevice of V2.0
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As InDataV50.CDevice) As OutDataV20.CDevice
            ' Only the identity fields below are copied, and every other V2.0 device member keeps
            ' the value the new object starts with. _Device must not be Nothing.
            Dim objDevice As OutDataV20.CDevice

            objDevice = New OutDataV20.CDevice()

            'Copy FWVersion
            objDevice.FWVersion = _Device.FWVersion

            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        '-------------------------------------------------------------------------------------------------
        ' Summary  : Convert collection Item from Source to Dest 
        '-------------------------------------------------------------------------------------------------   
        ''' <summary>
        ''' Convert from CDeviceData of V5.0 to CDeviceData of V2.0
        ''' </summary>
        ''' <param name="source">Source Data in CDeviceData V5.0 format</param>
        ''' <param name="oAppOption">[IN]Application setting object</param>
        ''' <returns>Converted CDeviceData data V2.0</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As InDataV50.Device.CDeviceData, _
                                             ByVal oAppOption As PluginV20.InterfaceDefine.AppOption.CAppOption) As OutDataV20.Device.CDeviceData

            ' Converts V5.0 to V3.0, then V3.0 to V2.3. oAppOption is passed only to the first
            ' step.
            Dim Dest As OutDataV23.Device.CDeviceData = ConvDevItemFrom30.DataDataToV23(ConvDevItemTo30.DataDataToV30(source, oAppOption))
            ' The last step turns the V2.3 data into V2.0 data.
            Return ConvDevItemV23.DataDataToV23(Dest)
        End Function

    End Class
End Namespace
