' Converts a whole V23 device object, or its device-data part, to V34. Each call is forwarded in
' one step to the V23toV34 CConvertDevice in the DataConvertV34 namespace, and nothing here passes
' through V30.
Imports DRADEVIO.BT.PSA
Imports DRADEVIO.BT.PSA.V4.DataObjectV34
Imports DRADEVIO.BT.PSA.V2.DataObjectV23
Imports DRADEVIO.BT.PSA.V4.DataConvertV421.UnityToUnity.V30toV34
Imports DRADEVIO.BT.PSA.V4.DataConvertV421.UnityToUnity.V23toV30

Namespace V23toV34

  ''' <summary>
  ''' プロダクト直下のコンバートクラス
  ''' </summary>
  Public Class CConvertDevice
    ''' <summary>機器情報データをバージョン34に変換する</summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    Public Overloads Shared Function DeviceToV34(ByVal _Device As V2.DataObjectV23.CDevice) As V4.DataObjectV34.CDevice
      Return V4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DeviceToV34(_Device)
    End Function

    ''' <summary>データデータ(Data内の)をバージョン34に変換する(２段深いクラス)</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Public Overloads Shared Function DataDataToV34(ByVal source As V2.DataObjectV23.Device.CDeviceData) As V4.DataObjectV34.Device.CDeviceData
      ' Returns whatever the forwarded DataDataToV34 produces for source, so that method decides
      ' how Nothing or empty data is handled.
      Return V4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DataDataToV34(source)
    End Function

  End Class


End Namespace
