' Builds 5.3 device objects from 2.3 ones. DevicetoV53 copies identity fields straight across.
' DataDatatoV53 instead goes through a 3.0 intermediate from the v3 converter before the v4
' converter produces the 5.3 data.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV53

    Public Class CConvertDevice


        ''' <summary>
        ''' convert device object 
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice

            Dim Dest As New v4.DataObjectV53.CDevice

            ' Only these six fields are copied, and every other member of the new CDevice keeps
            ' its default. A Nothing _Device throws NullReferenceException here.
            Dest.FWVersion = _Device.FWVersion
            Dest.HostAddress = _Device.HostAddress
            Dest.MacAddress = _Device.MacAddress
            Dest.ModelName = _Device.ModelName
            Dest.SysName = _Device.SysName
            Dest.SysObjectId = _Device.SysObjectId

            Return Dest

        End Function


        ''' <summary>
        ''' convert device data object 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim middle = New v3.DataObjectV30.Device.CDeviceData
            middle = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome are not used by stage one; only the v4 V30toV53
            ' conversion receives them.
            Return v4.DataConvertV611.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(middle, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
