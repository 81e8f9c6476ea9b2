' Converts device-level data from V23 to V62. The device identity object is mapped directly by
' copying properties. The full device data goes through the V23-to-V30 converter and then the
' V30-to-V62 converter, and only that second converter receives the app option and the monochrome
' flag.
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Namespace V23toV62
    '/*----------------------------------------------------------------------------*/
    '/* FILE NAME   : CConvertDevice.vb                                            */
    '/*                                                               .NET 2010/11/03*/
    '/*----------------------------------------------------------------------------*/
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies six properties one to one into a new V62 object, with no V30 step. Any other V62
        ''' property keeps the value it has after construction. A Nothing _Device fails on the first
        ''' property read.
        ''' </summary>
        Public Shared Function DevicetoV62(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV62.CDevice
            Dim _retDevice As New v4.DataObjectV62.CDevice

            _retDevice.FWVersion = _Device.FWVersion
            _retDevice.HostAddress = _Device.HostAddress
            _retDevice.MacAddress = _Device.MacAddress
            _retDevice.ModelName = _Device.ModelName
            _retDevice.SysName = _Device.SysName
            _retDevice.SysObjectId = _Device.SysObjectId
            Return _retDevice
        End Function

        ''' <summary>
        ''' The V30 device data comes from the first stage's return value. oAppOption and
        ''' IsMonochrome reach only the V30-to-V62 converter.
        ''' </summary>
        Public Shared Function DataDatatoV62(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData,
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData
            Dim _v30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.CConvertDevice.DataDatatoV62(_v30, oAppOption, IsMonochrome)
        End Function

    End Class

End Namespace
