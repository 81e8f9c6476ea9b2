' Converts a V345 device and its data into V63 objects. DevicetoV63 copies the identifying fields.
' DataDatatoV63 builds new V63 device data and hands each address and authentication part to
' per-type converters in the Address and UserAuth namespaces, skipping any part the source lacks.
' The app option goes only to the user converter, and the monochrome flag only to the track
' converter.
Imports CDV334 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports CDV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports PD = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V345toV63
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        Public Shared Function DevicetoV63(_Device As CDV334.CDevice) As CDV63.CDevice
            ' Only these six identity fields are copied; the rest of the new device keeps its
            ' defaults.
            Dim obj As New CDV63.CDevice
            obj.FWVersion = _Device.FWVersion
            obj.HostAddress = _Device.HostAddress
            obj.MacAddress = _Device.MacAddress
            obj.ModelName = _Device.ModelName
            obj.SysName = _Device.SysName
            obj.SysObjectId = _Device.SysObjectId
            Return obj
        End Function

        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        Public Shared Function DataDatatoV63(_DeviceData As CDV334.Device.CDeviceData, _AppOption As PD.AppOption.CAppOption, IsMonochrome As Boolean) As CDV63.Device.CDeviceData
            Dim obj As New CDV63.Device.CDeviceData
            ' Address is created every time, so the result holds an address container even when
            ' the source has none. A collection inside it stays unset when its source collection
            ' is Nothing.
            obj.Address = New CDV63.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    obj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    obj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                obj.Authentication = New CDV63.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate a new setting. AuthSetting is
                ' not checked for Nothing, so the source must carry one whenever Authentication is
                ' present.
                obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return obj
        End Function
    End Class
End Namespace
