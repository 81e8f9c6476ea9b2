' Upgrades device records from V2.0 to V5.3. DevicetoV53 copies five identity fields straight into
' a new V5.3 device. DataDatatoV53 runs the device data through the V2.3 and V3.0 converters. It
' then hands the result, with the app option and monochrome flag, to the V5.3 converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV53
Public Class CConvertDevice
    ''' <summary>
    ''' Deice情報の変換(バージョンアップ専用)
    ''' </summary>
    Public Overloads Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

        Dim objDeviceV53 As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

        ' These identity fields are copied directly, without passing through intermediate
        ' versions; any other V5.3 device field keeps the value the new object starts with.
        objDeviceV53.FWVersion = _Device.FWVersion
        objDeviceV53.HostAddress = _Device.HostAddress
        objDeviceV53.MacAddress = _Device.MacAddress
        objDeviceV53.ModelName = _Device.ModelName
        objDeviceV53.SysName = _Device.SysName
        Return objDeviceV53

    End Function
    ' -　Device毎のCDeviceData(CDeviceData作成(バージョンアップ専用)
    Public Overloads Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

        Dim objDevice As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()

        ' The V2.3 conversion runs first, and its result becomes the V3.0 data assigned here.
        objDevice = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        ' oAppOption and IsMonochrome affect only this last stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(objDevice, oAppOption, IsMonochrome)
    End Function
End Class
End Namespace
