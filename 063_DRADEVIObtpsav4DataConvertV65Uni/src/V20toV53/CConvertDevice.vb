' Builds V53 device objects from V20 ones. DevicetoV53 copies five identity fields straight across
' without passing through V23 or V30. DataDatatoV53 converts the device data through the V20→V23
' and V23→V30 converters before the V30→V53 converter, which alone receives the app options and
' the monochrome flag.
Namespace V20toV53
    '''-----------------------------------------------------
    ''' <summary>
    ''' デバイスデータV20→V53変換クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CConvertDevice

#Region "変換"

        '''-----------------------------------------------------
        ''' <summary>
        ''' CDevice型データの作成
        ''' </summary>
        ''' <param name="_Device">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function DevicetoV53( _
                                    ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice _
                               ) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            '戻り値領域確保
            Dim _destDevice As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' Copied by plain assignment with no stage converter involved, so any other field of
            ' the V53 CDevice keeps whatever it holds after construction unless it is assigned
            ' here.
            _destDevice.FWVersion = _Device.FWVersion
            _destDevice.HostAddress = _Device.HostAddress
            _destDevice.MacAddress = _Device.MacAddress
            _destDevice.ModelName = _Device.ModelName
            _destDevice.SysName = _Device.SysName

            ' Returns the new object; the V20 _Device is only read.
            Return _destDevice

        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' CDeviceData型データの作成
        ''' </summary>
        ''' <param name="source">変換もとのデータ</param>
        ''' <param name="oAppOption">アプリオプション情報</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim _destDevice30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' DataDataToV23 takes only the source and DataDataToV30 takes only that result;
            ' neither sees oAppOption or IsMonochrome.
            _destDevice30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption and IsMonochrome are used only by the V30→V53 stage, so how the
            ' monochrome flag affects the result is decided there.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(_destDevice30, oAppOption, IsMonochrome)
        End Function

#End Region

    End Class
End Namespace
