Option Strict On
Option Explicit On
Option Infer Off

Namespace V23toV53

    ''' <summary>
    ''' Convert data for version 2.3 to 5.3
    ''' </summary>
    ''' <remarks>2011/12/21</remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert from data 2.3 to 5.3
        ''' </summary>
        ''' <param name="_Device">The information model</param>
        ''' <returns>Device to 5.3</returns>
        ''' <remarks>2011/10/10</remarks>
        Public Shared Function DevicetoV53(ByVal _Device As bt.psa.v2.DataObjectV23.CDevice) As bt.psa.v4.DataObjectV53.CDevice
            ' Only these six identity fields are copied. Every other property of the v5.3 device
            ' keeps whatever its constructor sets.
            Dim oDevice As New bt.psa.v4.DataObjectV53.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice

        End Function
        ''' <summary>
        ''' Convert from data 2.3 to 5.3
        ''' </summary>
        ''' <param name="source">The source data in 2.3</param>
        ''' <returns>The source data to 5.3</returns>
        ''' <remarks>2011/10/10</remarks>
        Public Shared Function DataDatatoV53(ByVal source As bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV53.Device.CDeviceData
            ' There is no direct v2.3-to-v5.3 path. The data goes to v3.0 first, and only the
            ' second stage receives the application options and the monochrome flag.
            Dim oDataData As New bt.psa.v3.DataObjectV30.Device.CDeviceData
            oDataData = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(oDataData, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
