' Converts device data from V20 to V67 in two ways: the Connect response object is copied field by
' field, while the full device data goes through the V20-to-V23, V23-to-V30 and V30-to-V67
' converters in that order.
Imports K = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports ConvV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports ConvV67 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity

Namespace V20toV67
    Public Class CConvertDevice


        ''' <summary>
        ''' Connectコマンドのレスポンスデータを変換
        ''' </summary>
        ''' <param name="_Device">変換前</param>
        ''' <returns>変換結果</returns>
        Public Shared Function DevicetoV67(ByVal _Device As V20.CDevice) As V67.CDevice

            ' Only the five fields set below are taken from the V20 device; every other V67
            ' property keeps whatever the new object starts with.
            Dim _V67Device As New V67.CDevice

            _V67Device.FWVersion = _Device.FWVersion
            _V67Device.HostAddress = _Device.HostAddress
            _V67Device.MacAddress = _Device.MacAddress
            _V67Device.ModelName = _Device.ModelName
            _V67Device.SysName = _Device.SysName

            Return _V67Device

        End Function


        ''' <summary>
        ''' Deviceデータ全体:基本設定項目以外をGetAdressListコマンドのレスポンスデータを変換
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <returns>変換結果</returns>
        Public Shared Function DataDatatoV67(ByVal source As V20.Device.CDeviceData, oAppOption As CAppOption, IsMonochrome As Boolean) As V67.Device.CDeviceData

            Dim _V30Object As New V30.Device.CDeviceData

            _V30Object = ConvV30.V23toV30.CConvertDevice.DataDataToV30(ConvV23.V20toV23.CConvertDevice.DataDataToV23(source))

            ' The app option and the monochrome flag are not needed by the earlier steps and are
            ' passed only to this final V30-to-V67 conversion.
            Return ConvV67.V30toV67.CConvertDevice.DataDatatoV67(_V30Object, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
