' Builds the V72 device record and device data from their V53 forms by handing each section to the
' matching converter. DevicetoV72 copies the identity fields, and DataDatatoV72 walks the address
' and authentication sections. Before calling a converter it checks that the V53 section or
' collection is present. The caller's app option and the monochrome flag are passed through to the
' user-authentication converters, which use them to decide how track and print settings are
' carried over.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V53toV72
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are copied; every other V72 CDevice member keeps its
        ''' default.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As V53.CDevice) As V72.CDevice
            Return New V72.CDevice() With _
            { _
            .FWVersion = _Device.FWVersion, _
            .HostAddress = _Device.HostAddress, _
            .MacAddress = _Device.MacAddress, _
            .ModelName = _Device.ModelName, _
            .SysName = _Device.SysName, _
            .SysObjectId = _Device.SysObjectId _
            }
        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As V53.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V72.Device.CDeviceData
            Dim rtn As New V72.Device.CDeviceData
            ' The V72 Address object is always created, even when the source has none, so callers
            ' of the result can rely on a non-null Address. A missing source collection leaves
            ' that V72 collection at whatever CAddress sets by default.
            rtn.Address = New V72.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    rtn.Address.AbbrCollection = V53toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    rtn.Address.GroupAbbrCollection = V53toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    'Patch Convertor Update DSP Program Key Address
                    rtn.Address.ProgramKeyCollection = V53toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is only created when the source has one;
                ' otherwise rtn.Authentication stays at its default.
                rtn.Authentication = New V72.Device.CAuthentication
                Dim NeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing makes ConvertItem create a new V72 setting. NeedTrack decides
                ' whether a "UserSelect" track type becomes track-on or "None".
                rtn.Authentication.AuthSetting = V53toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, NeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    rtn.Authentication.UserCollection = V53toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    rtn.Authentication.TrackCollection = V53toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return rtn
        End Function
    End Class
End Namespace
