' Converts V3.4 device data to V2.0 data objects. DeviceToV20 copies the device identity
' properties straight across in one step, while DataDataToV20 reaches V2.0 by chaining three
' conversions: V3.4 to V3.0, then V3.0 to V2.3, then V2.3 to V2.0.
Option Strict On
Option Explicit On

Namespace V34toV20

    ''' <summary>
    ''' Device情報を他バージョンから継承バージョンに変換
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' 上位バージョンから継承バージョンへの変換
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV34.CDevice) As v2.DataObject.CDevice

            ' A fresh V2.0 object is created on each call, and only these six properties are set
            ' on it; every other member is left as the constructor sets it.
            Dim _Targetofchange As New v2.DataObject.CDevice

            With _Targetofchange
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            DeviceToV20 = _Targetofchange
        End Function

        ''' <summary>
        ''' Data項目のみの変換
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV34.Device.CDeviceData) _
        As v2.DataObject.Device.CDeviceData

            Dim v23 As v2.DataObjectV23.Device.CDeviceData
            ' The inner call runs first, turning V3.4 into V3.0, and its result feeds the V3.0 to
            ' V2.3 step.
            v23 = V30toV23.CConvertDevice.DataDataToV23(V34toV30.CConvertDevice.DataDataToV30(source))

            DataDataToV20 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23)
        End Function

    End Class
End Namespace
