' Maps version 5.4 device objects to version 2.3. Device identity is copied directly, while device
' data goes through version 3.0 converters.
Namespace V54toV23

    ''' <summary>
    ''' [機能    ]バージョン5.4からバージョン2.3への、DataObject内のローカル変数へのマッピングを行うクラス。
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity fields below are copied into a new 2.3 device; all other members
        ''' keep the new object's initial values.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice) _
                               As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

            Dim _Newdata As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice()

            _Newdata.FWVersion = _Device.FWVersion
            _Newdata.HostAddress = _Device.HostAddress
            _Newdata.MacAddress = _Device.MacAddress
            _Newdata.ModelName = _Device.ModelName
            _Newdata.SysName = _Device.SysName
            _Newdata.SysObjectId = _Device.SysObjectId

            Return _Newdata

        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData

            ' oAppOption is used only by the 5.4-to-3.0 step; the 3.0-to-2.3 step receives just
            ' the intermediate data.
            Dim oDeviceDataV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = UnityToUnity.V54toV30.CConvertDevice.DataDataToV30(source, oAppOption)

            Dim data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(oDeviceDataV30)
            Return data

        End Function

    End Class

End Namespace
