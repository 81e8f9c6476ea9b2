' Builds V53 device objects from V23 ones. DevicetoV53 copies identity fields directly, while
' DataDatatoV53 goes through a V30 intermediate. Device data is first converted V23-to-V30 by
' v3.DataConvertV30, then the V30-to-V53 converter in DataConvertV62 finishes the job with the
' application option and monochrome flag. These options only influence that second step.
Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV53
''' <summary>
''' Holds no fields, and both methods are Shared, so each call is independent.
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' V23DataObjectからV53DataObjectへの変換
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice

        ' Starts from a new V53 device, so every property not copied below keeps the value the V53
        ' constructor gives it.
        Dim dev As New v4.DataObjectV53.CDevice

        ' _Device is dereferenced without a check, so passing Nothing raises
        ' NullReferenceException here. These six assignments copy the device's identity and
        ' address values one to one.
        dev.FWVersion = _Device.FWVersion
        dev.HostAddress = _Device.HostAddress
        dev.MacAddress = _Device.MacAddress
        dev.ModelName = _Device.ModelName
        dev.SysName = _Device.SysName
        dev.SysObjectId = _Device.SysObjectId

        ' Returns the new object. The caller's V23 device is only read, never changed.
        Return dev

    End Function


    ''' <summary>
    ''' V23DataDataObjectからV53DataDataObjectへの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>変換データ</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
        ' deviceData receives the V30 intermediate that links the two conversion stages.
        Dim deviceData As New v3.DataObjectV30.Device.CDeviceData
        ' First hop: the V23 device data becomes V30 data using the same converter the V23toV30
        ' wrappers forward to.
        deviceData = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        ' Second hop: oAppOption and IsMonochrome are needed only here, so the V23-to-V30 step
        ' runs the same regardless of these options.
        Return DataConvertV62.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(deviceData, oAppOption, IsMonochrome)
    End Function


End Class
End Namespace
