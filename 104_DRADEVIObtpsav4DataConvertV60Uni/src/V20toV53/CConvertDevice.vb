' Converts device records from v2 to the DataObjectV53 model. Basic identity fields are copied
' directly into a new v5.3 device object. Device data instead runs through the V20toV23 and
' V23toV30 converters and then the V30toV53 converter, which also takes the application option and
' the monochrome flag. Option Strict and Option Explicit require every variable to be declared and
' every narrowing conversion to be explicit.
Option Strict On
Option Explicit  On

Namespace V20toV53
  ''' <summary>
  ''' Device関連データクラスコンバートテーブル
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CConvertDevice


#Region "--- Ver2 から Ver5.3 への変換 ---"
    ''' <summary>
    ''' Ver2 DeviceクラスからVer5.3 Deviceクラスへの変換
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns>DataObjectV53.CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
      ' A fresh v5.3 object is filled, so fields not set below keep whatever the new object starts
      ' with.
      Dim _DataDevice As New DataObjectV53.CDevice

      ' A Nothing _Device raises NullReferenceException at the first read inside this block.
      With _DataDevice
        ' Only these five fields are carried over, and this method does not go through the staged
        ' converters.
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
      End With

      ' The returned object is the one created above, not the input object.
      Return _DataDevice
    End Function

    ''' <summary>
    ''' Ver2 DeviceDataクラスからVer5.3 DeviceDataクラスへの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>DataObjectV53.Device.CDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData _
                                             , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

      'Ver2.x->Ver3.x 変換
      Dim V3DeviceData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
      ' The v2 data becomes v2.3 and then v3.0 before the last stage. oAppOption and IsMonochrome
      ' are used only by the final V30toV53 call.
      V3DeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
      'Ver3複数適用バージョンにはV51からの複数適用項目なので変換が必要
      Return DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(V3DeviceData _
                                                                                                                 , oAppOption _
                                                                                                                 , IsMonochrome _
                                                                                                                 )
    End Function

#End Region

  End Class
End Namespace
