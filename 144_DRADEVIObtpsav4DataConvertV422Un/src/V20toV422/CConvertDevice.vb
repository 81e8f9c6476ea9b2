' Turns V2 device objects into V4.2.2 ones. DevicetoV422 copies a few identifying fields into a
' fresh CDevice. DataDatatoV422 converts device data by chaining the V2-to-V2.3, V2.3-to-V3.0 and
' V3.0-to-V4.2.2 converters and returns the result of the last stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V20toV422
  Public Class CConvertDevice
    ''' <summary>V2のDevice情報をV4のCDeviceに変換</summary>
    ''' <param name="_Device"></param>
    ''' <returns>V4のCDevice型データオブジェクト</returns>
    ''' <remarks>デバイスの検索で個々のデバイスから情報を取得する際に使用<br/>
    ''' 必要な情報のみをV4のDataに保持させます。</remarks>
    Public Overloads Shared Function DevicetoV422(ByVal _Device As bt.psa.v2.DataObject.CDevice) As CDevice

      ' Each call builds a new CDevice and copies only the five properties below; the others keep
      ' whatever the CDevice constructor sets. A Nothing _Device fails on the first property read.
      Dim newDev As New CDevice
      newDev.FWVersion = _Device.FWVersion
      newDev.HostAddress = _Device.HostAddress
      newDev.MacAddress = _Device.MacAddress
      newDev.ModelName = _Device.ModelName
      newDev.SysName = _Device.SysName

      Return newDev

    End Function
#Region "UPGRADE V4.2.2"
    ''' <summary>V2のDeviceData情報を内部でV3のDeviceDataを経由してV4のCDeviceDataに変換</summary>
    ''' <param name="source">V2のCDeviceData型データオブジェクト</param>
    ''' <returns>V4のCDeviceData型データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DataDatatoV422(ByVal source As bt.psa.v2.DataObject.Device.CDeviceData) As Device.CDeviceData

      '変換したアドレスデータをいれるための変数を定義
      Dim addressData As New bt.psa.v3.DataObjectV30.Device.CDeviceData

      '最初にV2をV3に変換
      addressData = V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(V2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

      '戻り値にV3のDataObjectを渡している
      Return DataConvertV422.UnityToUnity.V30toV422.CConvertDevice.DataDataToV422(addressData)

    End Function
#End Region
  End Class
End Namespace
