' Converts V613 device objects to V23 ones. DeviceToV23 builds a new V23 device from six identity
' fields of the source, such as firmware version, host address and MAC address. DataDataToV23 goes
' through V30 in two steps: it passes the application option only to the V613-to-V30 step, then
' hands that result to the V30-to-V23 converter.
Imports BT4VB2V23Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V613toV23
    ''' <summary>
    ''' UnityToUnity V613→V23 convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Return New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice With { _
            .FWVersion = _Device.FWVersion, _
            .HostAddress = _Device.HostAddress, _
            .MacAddress = _Device.MacAddress, _
            .ModelName = _Device.ModelName, _
            .SysName = _Device.SysName, _
            .SysObjectId = _Device.SysObjectId _
            }
        End Function

        ''' <summary>
        ''' convert DataData
        ''' </summary>
        ''' <param name="source">source item of  DataData</param>
        ''' <param name="oAppOption">Application Option</param>
        ''' <returns>destination of DataData </returns>
        ''' <remarks></remarks>

        Public Shared Function DataDataToV23(ByVal source As V613.Device.CDeviceData, _
                                                oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V23.Device.CDeviceData

            ' The V30 step must run first because the V23 converter takes V30 data, not V613 data.
            Return BT4VB2V23Conv.CConvertDevice.DataDataToV23(V613toV30.CConvertDevice.DataDataToV30(source, oAppOption))

        End Function

    End Class
End Namespace
