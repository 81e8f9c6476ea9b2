' Produces v5211 device and device-data objects from an existing device and its data, and hands
' each sub-collection to its own converter. Devicetov5211 copies only the identifying fields.
' DataDatatov5211 builds the address and authentication parts, and passes the application options
' down so that track-type resolution and user conversion follow the same settings.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV512s.Device

Namespace V52toV512s
    Public Class CConvertDevice
        ''' <summary>
        ''' Only the firmware version, host address, MAC address, model name, system name and system
        ''' object id are carried over. Every other property of the new device keeps its default.
        ''' </summary>
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            Dim _v5211Device As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

            With _v5211Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _v5211Device
        End Function

        Public Shared Function DataDatatov5211(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
            Dim _v5211Data As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

            'Address--------------------------------------------------------------------------------
            _v5211Data.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress

            ' The result always gets an Address object, even when the source has none. Each
            ' collection is converted only when the source has it, so a missing source collection
            ' leaves the new address's default in place.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _v5211Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _v5211Data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _v5211Data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            'Authentication-------------------------------------------------------------------------
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Unlike Address, Authentication is created only when the source has one.
                _v5211Data.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication
                'CAuthSetting
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem allocate the setting. _AppOption and
                ' the source AuthSetting must not be Nothing here, because both are dereferenced.
                ' The flag decides how a UserSelect track type is rewritten.
                _v5211Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                'CPersonalSetting
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _v5211Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _v5211Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _v5211Data
        End Function



    End Class
End Namespace
