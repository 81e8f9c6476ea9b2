' Converts V20 device objects to V50. The device header is copied field by field with no
' intermediate version. Device data runs through the V20-to-V23, V23-to-V30 and V30-to-V50
' converters in that order, with the application option used only at the last stage.
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObj50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports PluginAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports Conv20to23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports Conv23to30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports Conv30to50 = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV50

Namespace V20toV50
Public Class CConvertDevice
#Region "Method"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV50(ByVal _Device As DataObj20.CDevice) As DataObj50.CDevice
        ' Only these five properties are copied; any other V50 CDevice property keeps whatever its
        ' constructor sets.
        Dim wkDevice As New DataObj50.CDevice()
        wkDevice.FWVersion = _Device.FWVersion
        wkDevice.HostAddress = _Device.HostAddress
        wkDevice.MacAddress = _Device.MacAddress
        wkDevice.ModelName = _Device.ModelName
        wkDevice.SysName = _Device.SysName
        Return wkDevice
    End Function

    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV50(ByVal source As DataObj20.Device.CDeviceData, ByVal oAppOption As PluginAppOption.CAppOption) As DataObj50.Device.CDeviceData
        Dim wkV30 As DataObj30.Device.CDeviceData = New DataObj30.Device.CDeviceData()
        ' The inner call produces V23 data, which the V23toV30 converter turns into the wkV30
        ' value passed on to the V50 stage.
        wkV30 = Conv23to30.CConvertDevice.DataDataToV30(Conv20to23.CConvertDevice.DataDataToV23(source))
        Return Conv30to50.CConvertDevice.DataDataToV50(wkV30, oAppOption)
    End Function
#End Region

End Class
End Namespace
