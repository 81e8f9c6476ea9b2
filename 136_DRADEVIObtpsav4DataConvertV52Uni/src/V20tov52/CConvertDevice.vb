' Turns V2.0 device objects into DataObjectV52 ones. Devicetov52 builds a new CDevice by copying
' five identity fields directly. DataDatatov52 passes device data through the V2.0→V2.3 and
' V2.3→V3.0 converters, then hands the V3.0 result and the app options to the V3.0→V52 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV52

Namespace V20tov52
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスデータをV5.0用デバイスデータへ変換
        ''' </summary>
        ''' <param name="_Device">V2.0用デバイスデータ</param>
        ''' <returns>V5.0用デバイスデータ</returns>
        Public Shared Function Devicetov52(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As CDevice

            Dim objDevice As New CDevice

            ' Only these five fields are copied; other CDevice properties keep whatever the
            ' constructor gives them.
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName

            Return objDevice

        End Function
        Public Overloads Shared Function DataDatatov52(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            Dim wDestV30 As New DataObjectV30.Device.CDeviceData
            ' The inner call runs first, because each stage accepts only the previous stage's
            ' output type.
            wDestV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                            DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            'V4.0データ変換
            Return DataConvertV52.UnityToUnity.V30tov52.CConvertDevice.DataDatatov52(wDestV30, _
                                                                                oAppOption)


        End Function
    End Class
End Namespace
