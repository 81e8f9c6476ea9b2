' Converts V65 device data to V23. DeviceToV23 copies identifying fields straight into a new V23
' device. DataDataToV23 goes through the V30 model, converting V65 to V30 and then V30 to V23.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V65toV23
Public Class CConvertDevice

    ''' <summary>
    ''' convert device info (not include setting info)
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV23(ByVal _Device As CDevice) As DataObjectV23.CDevice

        ' Only identity fields are copied here; setting data is converted separately by
        ' DataDataToV23.
        Dim destV23Device As New DataObjectV23.CDevice

        With destV23Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return destV23Device
    End Function

    Public Shared Function DataDataToV23(ByVal source As DataObjectV65.Device.CDeviceData, ByVal oAppOption As CAppOption) As DataObjectV23.Device.CDeviceData
        ' oAppOption is used only in the V65-to-V30 step; the V30-to-V23 step receives only the
        ' intermediate data.
        Dim destV3 As DataObjectV30.Device.CDeviceData = V65toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        Return V30toV23.CConvertDevice.DataDataToV23(destV3)
    End Function
End Class
End Namespace
