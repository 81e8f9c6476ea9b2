' Builds version 5211 device objects from version 2 ones. Devicetov5211 copies identification
' fields directly. DataDatatov5211 runs device data through the 2.3 and 3.0 converters before the
' 5211 stage.
Imports V2Device=DRADEVIO.bt.psa.v2.DataObject.Device
Imports V4Device=DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports V3Device=DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V2 =DRADEVIO.bt.psa.v2
Imports V4 =DRADEVIO.bt.psa.v4
Imports V2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports V3DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V4DataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity

Namespace V20tov5211
    Public Class CConvertDevice

      ''' <summary>
      ''' Copies five fields one to one. Any other property of the new object keeps whatever its
      ''' constructor sets.
      ''' </summary>
      Public Shared Function Devicetov5211(_Device As V2.DataObject.CDevice) As V4.DataObjectV5211.CDevice
        Dim obj As New V4.DataObjectV5211.CDevice()
        obj.FWVersion = _Device.FWVersion
        obj.HostAddress = _Device.HostAddress
        obj.MacAddress = _Device.MacAddress
        obj.ModelName = _Device.ModelName
        obj.SysName = _Device.SysName

        Return obj
      End Function

    Public Shared Function DataDatatov5211(source As V2Device.CDeviceData, _
                          oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                          IsMonochrome As Boolean) As V4Device.CDeviceData

      Dim dest As New V3Device.CDeviceData()
      ' The 2-to-2.3 and 2.3-to-3.0 device-data converters run first, and the 3.0 result is
      ' assigned to dest.
      dest = V3DataConvertV30.V23toV30.CConvertDevice.DataDataToV30(V2DataConvertV23.V20toV23.CConvertDevice.DataDataToV23(source))

      ' oAppOption and IsMonochrome are used only by this final stage, which produces the returned
      ' 5211 device data.
      Return V4DataConvertv5211.V30tov5211.CConvertDevice.DataDatatov5211(dest, oAppOption, IsMonochrome)
    End Function

  End Class
End Namespace
