' Builds V421 device objects from V74 ones. DeviceToV421 copies the identifying fields of a
' device. DataDataToV421 creates the V421 containers and hands each address and authentication
' part to the converter classes in the Address and UserAuth namespaces. The application option
' decides how a user-select tracking mode is resolved and is also passed on to the user
' conversion.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Namespace V74toV421
    Public Class CConvertDevice
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV74.CDevice) As DataObjectV421.CDevice
            ' Only firmware version, host and MAC address, model name, system name and system
            ' object id are carried over.
            Dim _DeviceForV421 As New DataObjectV421.CDevice _
                With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
            Return _DeviceForV421
        End Function

        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.CDeviceData
            Dim _DeviceDataForV421 As New DataObjectV421.Device.CDeviceData

            ' Address is always created, so the result has one even when the source has none; each
            ' of its three collections is converted only when present in the source and otherwise
            ' left at its default.
            _DeviceDataForV421.Address = New DataObjectV421.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataForV421.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataForV421.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataForV421.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise the V421 default
            ' is left in place.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataForV421.Authentication = New DataObjectV421.Device.CAuthentication

                ' This flag lets CAuthSetting.ConvertItem turn a "UserSelect" track type into
                ' "OnWithUserAuthentication" when True or "None" when False.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem create a new setting; the source
                ' AuthSetting is read without a Nothing check, so it must be present here.
                _DeviceDataForV421.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _
                                                                                                      IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then

                    _DeviceDataForV421.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataForV421.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataForV421
        End Function
    End Class
End Namespace
