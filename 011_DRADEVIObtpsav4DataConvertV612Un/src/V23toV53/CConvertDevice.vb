' Builds V53 device objects from V23 ones. Device identity is copied here field by field, while
' device data is converted through V30 by the two library stages.
Imports KmV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports KmV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KmV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KmAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV53
    Public Class CConvertDevice

        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice
            ' Only these six identity fields are carried over, so every other member of the V53
            ' CDevice keeps its default. A Nothing _Device raises NullReferenceException at the
            ' first read.
            Dim Val As New KmV53.CDevice
            Val.FWVersion = _Device.FWVersion
            Val.HostAddress = _Device.HostAddress
            Val.MacAddress = _Device.MacAddress
            Val.ModelName = _Device.ModelName
            Val.SysName = _Device.SysName
            Val.SysObjectId = _Device.SysObjectId
            Return Val

        End Function


        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As KmAppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim V30 As New KmV30.Device.CDeviceData
            ' The V30 data is passed on with the app options and the monochrome flag, and the
            ' first stage never receives either of these.
            V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(V30, oAppOption, IsMonochrome)

        End Function

    End Class

End Namespace
