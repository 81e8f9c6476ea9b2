' Produces V53 device objects from V23 ones. The device identity is copied field by field here.
' The device data instead goes through the V30 library conversion and then the V53 one.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV53
Public Class CConvertDevice
    ''' <summary>
    ''' CDeviceオブジェクト変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice


        ' Only the six identity fields below are set. Every other property of the V53 CDevice
        ' keeps the value its constructor gives.
        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice
    End Function

    ''' <summary>
    ''' CDeviceDataオブジェクト変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData


        Dim sourceV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' The V23 data is first converted to V30 by the DataConvertV30 library.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
        ' oAppOption and IsMonochrome are used only by this V30 to V53 stage.
        dest = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(sourceV30, oAppOption, IsMonochrome)

        Return dest

    End Function
End Class
End Namespace
