' Converts V50 device data down to the V20 format. DeviceToV20 builds a new V20 device and copies
' six fields directly: firmware version, host and MAC address, model name, system name and object
' id. DataDataToV20 hands the detailed device data through the V50-to-V30, V30-to-V23 and
' V23-to-V20 converters in turn. The two methods are independent and share no state.
#Region " Option Definitions "

Option Strict On
Option Explicit On

#End Region

#Region " Imports Definitions "

Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.CDevice
Imports v2DeviceData = DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V50toV30

#End Region

Namespace V50toV20
''' <summary>
'''機器情報
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

#Region " CConvertDevice Method "

    ''' <summary>
    ''' 基本データコンバート処理
    ''' </summary>
    ''' <param name="_Device">変換前オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV20( _
                  ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice _
                        ) As v2Device

        ' A new V20 object is always created, and only the six fields below are carried over from
        ' the source.
        Dim NewDevice As New v2Device()
        '-----------------------------------------------------------------------
        NewDevice.FWVersion = _Device.FWVersion
        NewDevice.HostAddress = _Device.HostAddress
        NewDevice.MacAddress = _Device.MacAddress
        NewDevice.ModelName = _Device.ModelName
        NewDevice.SysName = _Device.SysName
        NewDevice.SysObjectId = _Device.SysObjectId

        Return NewDevice

    End Function

#End Region

#Region " CConvertDevice.CDeviceData Method "

    ''' <summary>
    ''' デバイス詳細データコンバート処理
    ''' </summary>
    ''' <param name="source">変換前オブジェクト</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData _
                                       , ByVal oAppOption As CAppOption _
    ) As v2DeviceData
        ' The application option reaches only the first step. The V30-to-V23 and V23-to-V20 steps
        ' take just the data, and the result of the final step is returned.
        Return _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23( _
                DataConvertv5211.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23( _
                    DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))

    End Function

#End Region
End Class
End Namespace
