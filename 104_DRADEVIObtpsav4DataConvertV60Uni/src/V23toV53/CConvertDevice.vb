' Builds v5.3 device objects from v2.3 ones. DevicetoV53 copies six identifying fields directly,
' with no intermediate version. DataDatatoV53 converts device data in two stages, v2.3 to v3.0 and
' then v3.0 to v5.3. The application options and the monochrome flag go to the second stage only.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v3.Plugin.InterfaceDefine.AppOption


Namespace V23toV53
Public Class CConvertDevice

#Region "Member`"


#End Region


#Region " Properties Ö`"

#End Region

#Region "CTOR"


#End Region

#Region "Public Methods"


    ''' <summary>
    ''' ÖC±R[h
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice
        ' Only the six fields set below are copied; every other property of the new CDevice keeps
        ' whatever its constructor gives it.
        Dim ret As New v4.DataObjectV53.CDevice

        With ret
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With


        Return ret
    End Function


    Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData

        Dim Data As New v3.DataObjectV30.Device.CDeviceData
        ' First stage: v2.3 data to v3.0, through the same converter the V23toV30 CConvertDevice
        ' wrapper calls.
        Data = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        ' The v2 CAppOption and IsMonochrome are passed unchanged to the v3.0 to v5.3 converter.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(Data, oAppOption, IsMonochrome)
    End Function

#End Region


End Class
End Namespace
