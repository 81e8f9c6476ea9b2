' Converts V30 device objects to V20. A device header is copied directly, field by field, while
' device data goes through V23 on its way down.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV23
Namespace V30toV20
    ''' <summary>
    ''' デバイス情報の変換処理を行うクラスです。
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Creates a new V20 CDevice and copies the six identification properties across directly,
        ''' without going through V23. Any other V20 property keeps its default, and passing Nothing
        ''' fails at the first property read.
        ''' </summary>
        Public Overloads Shared Function DeviceToV20(ByVal _Device As DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Dim _temp As New DRADEVIO.bt.psa.v2.DataObject.CDevice
            With _temp
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _temp
        End Function

        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <returns>変換後</returns>
        ''' <remarks>追加 2011/11/02</remarks>
        Public Overloads Shared Function DataDataToV20(ByVal source As DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' Two steps, V30 to V23 and then V23 to V20. The V23 object exists only as this local.
            Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            temp = V30toV23.CConvertDevice.DataDataToV23(source)
            ' The V23-to-V20 converter's method is called under this name, and whatever it returns
            ' is passed back unchanged.
            Return V23toV20.CConvertDevice.DataDataToV23(temp)
        End Function

    End Class

End Namespace
