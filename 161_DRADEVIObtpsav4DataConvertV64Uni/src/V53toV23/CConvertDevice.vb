' Converts device records from the V53 model to V23. Identity fields are copied directly into a
' new V23 device, while device data passes through V30 via this project's V53-to-V30 converter and
' then the base library's V30-to-V23 converter.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports BaseConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V53toV23
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV53.CDevice) As DataObjectV23.CDevice
            ' Only six fields are carried over. Other V23 fields keep the defaults of a new
            ' object, and a Nothing _Device throws at the first read.
            Dim tmp As New DataObjectV23.CDevice
            tmp.FWVersion = _Device.FWVersion
            tmp.HostAddress = _Device.HostAddress
            tmp.MacAddress = _Device.MacAddress
            tmp.ModelName = _Device.ModelName
            tmp.SysName = _Device.SysName
            tmp.SysObjectId = _Device.SysObjectId
            Return tmp
        End Function

        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
            ' oAppOption affects only the V53-to-V30 step. The V30-to-V23 step receives the data
            ' alone.
            Dim tmpV30 As DataObjectV30.Device.CDeviceData = V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(tmpV30)
        End Function
    End Class
End Namespace
