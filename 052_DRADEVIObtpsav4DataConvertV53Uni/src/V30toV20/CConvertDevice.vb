' Entry point for turning a whole V3.0 device, or only its device-data part, into the V2.0 model.
' Unlike its sibling converters, each method makes a single call, forwarding straight to an
' existing V3.0-to-V2.0 converter. No V2.3 intermediate appears in this code.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20

Namespace V30toV20

''' <summary>
''' V3.0からV2.0にデータ変換するクラス
''' </summary>
  Public Class CConvertDevice

#Region "機能：V3DeviceをV2Deviceに変換する (IN:V3, OUT:V2)"
    '''************************************************************************
    ''' <summary>
    ''' V3.0データをV2.0データに変換します
    ''' </summary>
    ''' <param name="_Device">装置基本クラス</param>
    ''' <returns>V2Device</returns>
    Public Shared Function DeviceToV20(ByVal _Device As DataObjectV30.CDevice) As DataObject.CDevice
      'V3.0 is converted to V2.0. 
      Dim dest3 As DataObject.CDevice
      ' Here the source2V23 alias names the V30toV20 converter namespace, not a V2.3 stage, so
      ' this is a one-step delegation whose result is returned as given.
      dest3 = source2V23.CConvertDevice.DeviceToV20(_Device)
      Return dest3

    End Function
#End Region

#Region "機能：DevideDataオブジェクトをV2.0形式にデータ変換して返す (IN:V3, OUT:V2)"
    '''************************************************************************
    ''' <summary>
    ''' V2.0型DevideDataクラスを生成し返します
    ''' </summary>
    ''' <param name="source">[IN]変換元データ</param>
    ''' <returns>変換後データ</returns>
    Public Shared Function DataDataToV20(ByVal source As DataObjectV30.Device.CDeviceData) As DataObject.Device.CDeviceData
      'V3.0 is converted to V2.0. 
      Dim dest3 As DataObject.Device.CDeviceData
      ' The same single forwarding call is used for device data; no target object is passed, so
      ' the returned CDeviceData comes entirely from the called converter.
      dest3 = source2V23.CConvertDevice.DataDataToV20(source)
      Return dest3

    End Function
#End Region

  End Class

End Namespace
