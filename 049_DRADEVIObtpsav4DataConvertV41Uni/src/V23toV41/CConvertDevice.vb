' Builds V41 device objects from V23 ones: the device identity is copied field by field, while
' device data is converted through the V30 model.
#Region "using"
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
#End Region

Namespace V23toV41

Public Class CConvertDevice

    Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

        ' The new V41 device receives only the six properties copied below, and any others keep
        ' their defaults. A Nothing input throws on the first property read.
        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice

    End Function

    Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData

        Dim workItem As New v3.DataObjectV30.Device.CDeviceData
        Dim dest As v4.DataObjectV41.Device.CDeviceData

        workItem = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        ' The V41 result comes straight from the V30toV41 converter, with no further changes in
        ' this method.
        dest = v4.DataConvertV41.UnityToUnity.V30toV41.CConvertDevice.DataDataToV41(workItem)

        Return dest

    End Function

End Class

End Namespace
