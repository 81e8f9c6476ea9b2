Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V20toV30
''' <summary>
''' Convert Device Common information from V20 to V30
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice
    ''' <summary>
    ''' Convert V20 device information to v30
    ''' </summary>
    ''' <param name="_Device">device v20</param>
    ''' <returns>V30 device</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As V20.CDevice) As V30.CDevice
        ' Only the six fields below are carried across; other V30.CDevice properties keep whatever
        ' the constructor sets.
        Dim _v30Device As New V30.CDevice

        ' _Device is read without a Nothing check, so passing Nothing throws
        ' NullReferenceException here.
        _v30Device.FWVersion = _Device.FWVersion
        _v30Device.HostAddress = _Device.HostAddress
        _v30Device.MacAddress = _Device.MacAddress
        _v30Device.ModelName = _Device.ModelName
        _v30Device.SysName = _Device.SysName
        _v30Device.SysObjectId = _Device.SysObjectId
        Return _v30Device
    End Function

    ''' <summary>
    ''' Convert device data from v2 object to v3 object
    ''' </summary>
    ''' <param name="source">v2 object source</param>
    ''' <returns>v3 object destination</returns>
    ''' <remarks>Return nothing if exception occurs </remarks>
    Public Shared Function DataDataToV30(ByVal source As V20.Device.CDeviceData) As V30.Device.CDeviceData
        '-----Create v23 device
        Dim _v23Device As V23.Device.CDeviceData = New V23.Device.CDeviceData()
        '-----Convert from v2 device to v23
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)
        '-----Convert from v23 to v3 device and return
        Return DataConvertV31.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(_v23Device)
    End Function

End Class
End Namespace
