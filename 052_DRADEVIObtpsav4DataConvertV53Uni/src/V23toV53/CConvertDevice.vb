' Converts V23 device records to V53. DevicetoV53 copies the device identity fields straight
' across. DataDatatoV53 instead sends the device data through the V23toV30 converter first and
' then through the V30toV53 converter, with the application option and monochrome flag.
Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53
    ''' <summary>
    ''' デバイス用変換クラスV23->V53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスの変換（デバイス情報）
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As V23Object.CDevice) As V53Object.CDevice
            ' Only the six fields below are copied, and any other V53 property keeps the value the
            ' CDevice constructor gives it. If _Device is Nothing, the first read raises a
            ' NullReferenceException.
            Dim device As V53Object.CDevice = New V53Object.CDevice

            device.FWVersion = _Device.FWVersion
            device.HostAddress = _Device.HostAddress
            device.MacAddress = _Device.MacAddress
            device.ModelName = _Device.ModelName
            device.SysName = _Device.SysName
            device.SysObjectId = _Device.SysObjectId

            Return device

        End Function

        ''' <summary>
        ''' V23からV53へのコンバート処理
        ''' </summary>
        ''' <param name="source">V23.0.データーを設定する。</param>
        ''' <returns>V53.0.データーを戻す。</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As V23Object.Device.CDeviceData _
                                             , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean) As V53Object.Device.CDeviceData

            ' V30に設定する。暫定
            Dim sourceV3 As V30Object.Device.CDeviceData = New V30Object.Device.CDeviceData
            ' The V23toV30 stage takes only the source, so oAppOption and IsMonochrome affect only
            ' the V30toV53 stage.
            sourceV3 = V30.CConvertDevice.DataDataToV30(source)

            ' V30toV53へ戻す
            Return V30toV53.CConvertDevice.DataDatatoV53(sourceV3, oAppOption, IsMonochrome)

        End Function

    End Class
End Namespace
