'------------------------------------------------------------------------------------------------------
'   CDevice全体のデータを変換する。
'------------------------------------------------------------------------------------------------------
'［呼び出し先］
'    --
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV30
''' <summary>
''' Forwards the V20-to-V30 device conversions to the class of the same name in the DataConvertV30
''' library, adding no logic of its own.
''' </summary>
Public Class CConvertDevice

#Region "Method"

    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    ''' <summary>
    ''' The same forwarding, for the device data part only.
    ''' </summary>
    Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
    End Function
#End Region

End Class
End Namespace
