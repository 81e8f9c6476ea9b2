' Converts device-level data into V69 form. DevicetoV69 copies the identifying fields of a device
' record into a new object. DataDatatoV69 turns V65 device data into V69 data by passing each
' address and authentication part to its own converter class. It passes the app option and the
' monochrome flag on to the authentication converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V65toV69.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Namespace V65toV69
    Public Class CConvertDevice
#Region "Public Function"
        ''' <summary>
        ''' Takes a V69 device, not a V65 one, and returns a new object holding only these six
        ''' fields; other members of the input are not carried over.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Dim _DeviceV69 As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            With _DeviceV69
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DeviceV69
        End Function

        Public Shared Function DataDatatoV69(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim _DeviceDataV69 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim _IsNeedTrack As Boolean
            ' Address is always created, even when the source has none, so this result never has a
            ' Nothing Address. Each of its three collections is converted only when the source has
            ' it.
            _DeviceDataV69.Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV69.Address.AbbrCollection = V65toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV69.Address.GroupAbbrCollection = V65toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV69.Address.ProgramKeyCollection = V65toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            ' Authentication stays unset in the result when the source has none.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataV69.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication
                ' This option decides how CAuthSetting.ConvertItem resolves a "UserSelect" track
                ' type: True gives "OnWithUserAuthentication" and False gives "None".
                _IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so a new AuthSetting is created and taken from the
                ' return value. The source AuthSetting is not null-checked and must be set.
                _DeviceDataV69.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceDataV69.Authentication.UserCollection = V65toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV69.Authentication.TrackCollection = V65toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV69
        End Function
#End Region

    End Class
End Namespace
