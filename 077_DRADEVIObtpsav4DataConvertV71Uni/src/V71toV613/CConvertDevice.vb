' Turns a V71 device description and its settings data into V613 counterparts. DevicetoV613 copies
' six identifying fields into a new object. DataDatatoV613 builds the address part from the
' abbreviation, group-abbreviation and program-key converters. It builds the authentication part
' from the auth-setting, user and track converters, passing on the app options and the monochrome
' flag where those converters take them.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV613.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV613.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Namespace V71toV613
    Public Class CConvertDevice
        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV71.CDevice) As DataObjectV613.CDevice
            Return New DataObjectV613.CDevice With
            {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            }
        End Function

        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV71.Device.CDeviceData, _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData
            Dim _DataObjectV613 As New DataObjectV613.Device.CDeviceData

            ' The result always has an Address object, even when the source has none. Any
            ' collection whose source is Nothing is left as the new CAddress holds it.
            _DataObjectV613.Address = New DataObjectV613.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DataObjectV613.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DataObjectV613.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DataObjectV613.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication is created only when the source has it; otherwise it is not assigned
            ' here. _AppOption is read inside this block, so it must not be Nothing when
            ' authentication data is present.
            If _DeviceData.Authentication IsNot Nothing Then
                _DataObjectV613.Authentication = New DataObjectV613.Device.CAuthentication

                Dim bolAuthConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect


                ' AuthSetting is converted with no Nothing check. Passing Nothing as the target
                ' makes ConvertItem build a new one, so only its return value carries the result.
                ' The user-select option decides what a 'UserSelect' track type turns into.
                _DataObjectV613.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bolAuthConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DataObjectV613.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DataObjectV613.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If


            Return _DataObjectV613
        End Function

    End Class

End Namespace
