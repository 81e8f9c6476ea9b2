' Builds version 4.0 device objects from version 2 ones. Device identity is copied field by field,
' while device data goes through the 2.3, 3.0 and 4.0 converters.
Namespace V20toV40

    ''' <summary>
    ''' Transfer data from version2.0 to version4.0
    ''' [DataConvert.CConvertDevice]
    ''' </summary>
    Public Class CConvertDevice

#Region "Consts"

#End Region

#Region "Properties"

    Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
        ' Only the six identity fields below are set, and every other member keeps its constructor
        ' value. If _Device is Nothing, the first read throws.
        Dim devicev40 As New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
        devicev40.FWVersion = _Device.FWVersion
        devicev40.HostAddress = _Device.HostAddress
        devicev40.MacAddress = _Device.MacAddress
        devicev40.ModelName = _Device.ModelName
        devicev40.SysName = _Device.SysName
        devicev40.SysObjectId = _Device.SysObjectId

        Return devicev40
    End Function

    Public Shared Function DataDataToV40(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData

        Dim devicedatav30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' The inner call yields version 2.3 data, which DataDataToV30 lifts to version 3.0.
        devicedatav30 = V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        ' The final step performs the 3.0 to 4.0 conversion, and its result is returned directly.
        Return V30toV40.CConvertDevice.DataDataToV40(devicedatav30)
    End Function
#End Region

#Region "Methods"

#End Region

#Region "Vaiables"

#End Region

#Region "Functions"

#End Region

#Region "Events"

#End Region

#Region "Constructor"



#End Region

    End Class
End Namespace
