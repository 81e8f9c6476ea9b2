' Builds V521 device objects from V67 ones. DeviceToV521 copies the device identity fields.
' DataDataToV521 creates a new device-data object and fills it section by section, handing the
' address and authentication parts to their per-type converters. Every source part that is Nothing
' is skipped rather than converted, so the matching V521 part keeps whatever the new object holds.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V67toV521
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are carried over; every other CDevice member stays as the
        ''' constructor leaves it.
        ''' </summary>
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV67.CDevice) _
            As DataObjectV521.CDevice


            Dim _DeviceV521 As New DataObjectV521.CDevice

            _DeviceV521.FWVersion = _Device.FWVersion
            _DeviceV521.HostAddress = _Device.HostAddress
            _DeviceV521.MacAddress = _Device.MacAddress
            _DeviceV521.ModelName = _Device.ModelName
            _DeviceV521.SysName = _Device.SysName
            _DeviceV521.SysObjectId = _Device.SysObjectId

            Return _DeviceV521
        End Function
        ''' <summary>
        ''' _AppOption is passed down to the user and track converters, while IsMonochrome reaches
        ''' only the track converter.
        ''' </summary>
        Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As _
                                              DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
            As DataObjectV521.Device.CDeviceData


            Dim _DeviceDataV521 As DataObjectV521.Device.CDeviceData
            _DeviceDataV521 = New DataObjectV521.Device.CDeviceData

            'Address
            _DeviceDataV521.Address = New DataObjectV521.Device.CAddress
            ' The V521 Address object is created even when the source has none, so the result
            ' always carries an address section. Each of its three collections is converted only
            ' when the matching source collection is not Nothing.
            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV521.Address.AbbrCollection = _
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ''' Ver4 add group
                    _DeviceDataV521.Address.GroupAbbrCollection = _
                        UnityToUnity.V67toV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV521.Address.ProgramKeyCollection = _
                        UnityToUnity.V67toV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                _DeviceDataV521.Authentication = New DataObjectV521.Device.CAuthentication
                ' Passing Nothing as the ByRef destination makes ConvertItem allocate and return a
                ' new V521 CAuthSetting.
                _DeviceDataV521.Authentication.AuthSetting = _
                    UnityToUnity.V67toV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceDataV521.Authentication.UserCollection = _
                        UnityToUnity.V67toV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                             _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV521.Authentication.TrackCollection = _
                        UnityToUnity.V67toV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                              _AppOption, IsMonochrome)
                End If
            End If

            ' A new object is returned each time, and the V67 input is only read.
            Return _DeviceDataV521

        End Function
    End Class
End Namespace
