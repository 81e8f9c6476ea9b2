' Top-level V74-to-V401 conversion for a device's identity and its stored data. DeviceToV401
' copies six identifying properties into a new CDevice. DataDataToV401 always builds a new
' CDeviceData with an Address object and converts each address collection that is present. Only
' when the source has authentication data does it convert the auth settings, users and tracks
' through the UserAuth converters, using the app option to steer the conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV401

    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV74.CDevice) As CDevice
            Return New CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV74.Device.CDeviceData _
                                              , ByVal _AppOption As CAppOption) As DataObjectV401.Device.CDeviceData

            ' The result always has a non-Nothing Address, even when the source has none.
            ' Authentication stays unset when the source lacks it.
            Dim _DeviceDataV34 As DataObjectV401.Device.CDeviceData = New DataObjectV401.Device.CDeviceData

            'Address
            _DeviceDataV34.Address = New DataObjectV401.Device.CAddress

            ' Each collection is converted only when the source has it. A missing one keeps
            ' whatever a new CAddress holds by default.
            If Not (_DeviceData.Address Is Nothing) Then
                'Address
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV34.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'Group
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV34.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Programkey
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV34.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then

                _DeviceDataV34.Authentication = New DataObjectV401.Device.CAuthentication
                ' This option becomes CAuthSetting.ConvertItem's IsNeedTrack argument. It decides
                ' whether a "UserSelect" track type turns into "OnWithUserAuthentication" (True)
                ' or "None" (False).
                Dim bIsBulkConvertTypeSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as the destination makes ConvertItem create a fresh V401
                ' CAuthSetting. Unlike the collections below, AuthSetting is converted without a
                ' Nothing check.
                _DeviceDataV34.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting _
                                         , Nothing _
                                         , bIsBulkConvertTypeSelect)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The whole app option is passed on, so user conversion can apply its own
                    ' option-driven choices.
                    _DeviceDataV34.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection _
                                                                                                  , _AppOption)
                End If

                'Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV34.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return _DeviceDataV34
        End Function

    End Class

End Namespace
