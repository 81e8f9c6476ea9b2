' Converts a V20-format device and its device data into the V32 format by passing each argument,
' unchanged, to the CConvertDevice of the v3 DataConvertV32 library. Unlike the other converters
' here, this class makes no intermediate conversions itself.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V20toV32
  ''' <summary>
  ''' ConvertDeviceConverter の概要の説明です
  ''' </summary>
  Public Class CConvertDevice

#Region "CDevice"
    ''' <summary>
    ''' V20とV23とV30のCDeviceからV32のCDeviceへ変換します。
    ''' </summary>
    ''' <param name="_Device">変換元データ</param>
    ''' <returns>変換後データ</returns>
    Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
      ' The whole device goes across in a single call, and its result is returned unchanged.
      Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DeviceToV32(_Device)
    End Function
#End Region

#Region "Common.CDeviceData"
    ''' <summary>
    ''' V20とV23とV30のCommon.CDeviceDataからV32のCommon.CDeviceDataへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換後データ</returns>
    Public Shared Function DataDataToV32(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
      ' The device data alone is delegated in the same way.
      Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DataDataToV32(source)
    End Function
#End Region
  End Class
End Namespace
