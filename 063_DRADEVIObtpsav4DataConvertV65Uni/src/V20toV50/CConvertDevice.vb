' Builds V50 device objects from v2 ones. Device identity is copied field by field, while the
' device's data goes through a three-hop conversion from V20 to V23, then V30, then V50, with the
' application options used only at the last hop.
Imports DRADEVIO.BT.PSA.v2.DataObject

Namespace V20toV50
Public Class CConvertDevice

    ''' <summary>
    ''' Copies FWVersion, HostAddress, MacAddress, ModelName and SysName; every other V50 property
    ''' keeps its constructor value. A Nothing _Device throws NullReferenceException at the first
    ''' property read.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
        Dim oDevInfo As New DataObjectV50.CDevice
        With oDevInfo
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
        End With

        Return (oDevInfo)
    End Function
#Region "DeviceData"
    Public Shared Function DataDataToV50( _
                                        ByVal source As v2.DataObject.Device.CDeviceData, _
                                        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                        As v4.DataObjectV50.Device.CDeviceData

        Dim dest As New v3.DataObjectV30.Device.CDeviceData
        ' The V20-to-V23 result goes straight into the V23-to-V30 step, whose return becomes dest.
        dest = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                                                            v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))


        ' oAppOption reaches only this last hop; the V23 and V30 steps convert the data without
        ' it.
        Return v4.DataConvertV65.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50( _
                    dest, oAppOption)
    End Function

#End Region
End Class
End Namespace
