' Produces V60 device objects from V20 ones. DevicetoV60 builds its result directly by copying
' identity fields. DataDatatoV60 reaches V60 through the V23 and V30 converters, and adds the
' application option and monochrome flag only at the final V30 to V60 step.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2
Imports TO_V23 = DRADEVIO.bt.psa.v2
Imports TO_V30 = DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace V20toV60
    Public Class CConvertDevice

#Region "Public Method"

        ''' <summary>
        '''     本体バージョン管理をバージョンUVに変換する
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function DevicetoV60(ByVal _Device As TO_V20.DataObject.CDevice) As TO_V60.DataObjectV60.CDevice

            ' Only the five fields below are carried over; every other property of the V60 device
            ' keeps whatever its constructor sets.
            Dim oDeviceV60 As New TO_V60.DataObjectV60.CDevice

            oDeviceV60.FWVersion = _Device.FWVersion
            oDeviceV60.HostAddress = _Device.HostAddress
            oDeviceV60.MacAddress = _Device.MacAddress
            oDeviceV60.ModelName = _Device.ModelName
            oDeviceV60.SysName = _Device.SysName

            Return oDeviceV60
        End Function

        Public Shared Function DataDatatoV60(ByVal source As TO_V20.DataObject.Device.CDeviceData, ByVal oAppOption As TO_V20.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As TO_V60.DataObjectV60.Device.CDeviceData
            Dim dest As New TO_V30.DataObjectV30.Device.CDeviceData
            dest = TO_V30.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23( _
            source))
            ' oAppOption and IsMonochrome are used only here, so the V23 and V30 stages convert
            ' the device data without them.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.CConvertDevice.DataDatatoV60(dest, oAppOption, IsMonochrome)
        End Function

#End Region

    End Class
End Namespace
