' Maps V611 device data to V40. DeviceToV40 copies six identity fields into a new device object.
' DataDataToV40 builds a new device data object and passes each V611 section (address collections,
' authentication settings, users, tracks) to its own converter, skipping the collections that are
' Nothing.
Namespace V611toV40
    ''' <summary>
    ''' Builds the V40 device objects from V611 ones, and delegates each section to its own
    ''' converter.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV611.CDevice) As bt.psa.v4.DataObjectV40.CDevice
            Dim _GetDevice As New bt.psa.v4.DataObjectV40.CDevice
            _GetDevice.FWVersion = _Device.FWVersion
            _GetDevice.HostAddress = _Device.HostAddress
            _GetDevice.MacAddress = _Device.MacAddress
            _GetDevice.ModelName = _Device.ModelName
            _GetDevice.SysName = _Device.SysName
            _GetDevice.SysObjectId = _Device.SysObjectId
            Return _GetDevice
        End Function

        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV611.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV40.Device.CDeviceData
            Dim _DeviceWorking As New DataObjectV40.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers always get a
            ' non-Nothing Address. Any collection whose source is Nothing keeps whatever the new
            ' CAddress holds.
            _DeviceWorking.Address = New DataObjectV40.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceWorking.Address.AbbrCollection = V611toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceWorking.Address.GroupAbbrCollection = V611toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceWorking.Address.ProgramKeyCollection = V611toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one. AuthSetting is converted
            ' without a Nothing check, so a present Authentication must carry an AuthSetting.
            If Not _DeviceData.Authentication Is Nothing Then
                Dim _IsNeedTrack As Boolean
                _DeviceWorking.Authentication = New DataObjectV40.Device.CAuthentication
                ' This application option decides how ConvertItem resolves a V611 track type of
                ' UserSelect: True gives OnWithUserAuthentication and False gives None. _AppOption
                ' is read only inside this branch, so it is needed only when Authentication is
                ' present.
                _IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                _DeviceWorking.Authentication.AuthSetting = V611toV40.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceWorking.Authentication.UserCollection = V611toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceWorking.Authentication.TrackCollection = V611toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceWorking
        End Function
    End Class

End Namespace
