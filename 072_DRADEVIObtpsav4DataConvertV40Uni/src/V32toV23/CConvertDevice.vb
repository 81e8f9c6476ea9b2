' Converts device information from V3.2 data objects to V2.3 ones. DeviceToV23 copies six identity
' fields straight into a new V2.3 device. DataDataToV23 has no direct mapping, so it works in two
' steps: V3.2 to V3.0, then V3.0 to V2.3, using the converters of those versions.
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V32toV23
    ''' <summary>
    ''' 機器情報データ変換クラス（Unity→Unity）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' 機器情報データの取得
        ''' </summary>
        ''' <returns>機器情報データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As v3.DataObjectV32.CDevice) As v2.DataObjectV23.CDevice
            ' A new V2.3 object is built on each call, so the source device is only read and never
            ' written.
            Dim destDevice As New v2.DataObjectV23.CDevice

            destDevice.FWVersion = _Device.FWVersion
            destDevice.HostAddress = _Device.HostAddress
            destDevice.MacAddress = _Device.MacAddress
            destDevice.ModelName = _Device.ModelName
            destDevice.SysName = _Device.SysName
            destDevice.SysObjectId = _Device.SysObjectId

            Return destDevice

        End Function

        ''' <summary>
        ''' 機器情報データの取得
        ''' </summary>
        ''' <returns>機器情報データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal source As v3.DataObjectV32.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData

            ' The V3.0 result is only an intermediate value and is not kept after the call.
            Dim ret As v3.DataObjectV30.Device.CDeviceData = v4.DataConvertV40.UnityToUnity.V32toV30.CConvertDevice.DataDataToV30(source)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(ret)

        End Function

    End Class
End Namespace
