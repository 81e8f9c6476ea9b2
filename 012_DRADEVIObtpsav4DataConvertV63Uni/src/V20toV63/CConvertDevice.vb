' Builds V63 device objects from v2.0 ones. Device identity is copied field by field in a single
' step. Device data goes through the V23 and V30 models before the final V63 step, which also
' takes the application options and the monochrome flag.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV63

    ''' <summary>
    ''' v2.0のデバイス情報をV6312に変換するためのクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報をV6312に変換するためのメソッド
        ''' </summary>
        ''' <param name="_Device">変換前のデバイス情報</param>
        Public Shared Function DevicetoV63(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice

            ' Only the five fields copied below are set; every other member keeps the value the
            ' constructor gives it. A Nothing _Device throws at the first read.
            Dim oV6312 As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice()

            oV6312.FWVersion = _Device.FWVersion
            oV6312.HostAddress = _Device.HostAddress
            oV6312.MacAddress = _Device.MacAddress
            oV6312.ModelName = _Device.ModelName
            oV6312.SysName = _Device.SysName

            Return oV6312

        End Function

        Public Shared Function DataDatatoV63(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData
            Dim oV30Data As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The inner call runs first, converting v2.0 to V23, and its result is then converted
            ' to V30.
            oV30Data = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            ' oAppOption and IsMonochrome reach only this last step; the earlier steps convert
            ' without them.
            Return DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV63.CConvertDevice.DataDatatoV63(oV30Data, oAppOption, IsMonochrome)

        End Function

    End Class
End Namespace
