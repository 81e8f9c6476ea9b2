' Builds V74 device objects from V23 ones in two ways. Basic device identity is copied field by
' field. Full device data passes through the V23toV30 and V30toV74 device converters in turn.
Namespace V23toV74
    #Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvertDevice.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
    #End Region

    Public Class CConvertDevice

#Region "装置情報 ConvertDevice ************************************************"
        Public Shared Function DevicetoV74(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
            ' Only the six identity fields below are set; every other member of the new V74 device
            ' keeps its constructor value. If _Device is Nothing, a NullReferenceException is
            ' thrown at the first read.
            Dim v74Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
            v74Device.FWVersion = _Device.FWVersion
            v74Device.HostAddress = _Device.HostAddress
            v74Device.MacAddress = _Device.MacAddress
            v74Device.ModelName = _Device.ModelName
            v74Device.SysName = _Device.SysName
            v74Device.SysObjectId = _Device.SysObjectId
            Return v74Device
        End Function

        Public Shared Function DataDatatoV74(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData
            Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Colour mode and application options reach only the V30toV74 stage; the V23toV30
            ' DataDataToV30 sees nothing but source.
            Return DataConvertV74.UnityToUnity.V30toV74.CConvertDevice.DataDatatoV74(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)
        End Function

#End Region

    End Class
End Namespace
