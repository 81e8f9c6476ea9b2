' Maps a V421 device record and its device data to new V70 objects. DevicetoV70 copies six
' identity fields. DataDatatoV70 rebuilds the address and authentication data by handing each
' non-null source collection to the matching V421toV70 converter. It passes the app options only
' to the user conversion and the monochrome flag only to the track conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70


Namespace V421toV70
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V70 device. _Device must not be Nothing, since its fields are read
        ''' directly.
        ''' </summary>
        Public Shared Function DevicetoV70(_Device As V421.CDevice) As V70.CDevice
            Return (New V70.CDevice() With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            })
        End Function

        Public Shared Function DataDatatoV70(_DeviceData As V421.Device.CDeviceData, oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) As V70.Device.CDeviceData
            Dim _DeviceData_V70 As New V70.Device.CDeviceData
            ' Address is always created, even when the source has none, so callers get an empty
            ' address section rather than Nothing. A source collection that is Nothing leaves the
            ' matching V70 collection unset.
            _DeviceData_V70.Address = New V70.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData_V70.Address.AbbrCollection = DataConvertV70.UnityToUnity.V421toV70.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData_V70.Address.GroupAbbrCollection = DataConvertV70.UnityToUnity.V421toV70.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData_V70.Address.ProgramKeyCollection = DataConvertV70.UnityToUnity.V421toV70.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so the
                ' V70 result can hold Nothing here.
                _DeviceData_V70.Authentication = New V70.Device.CAuthentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a fresh V70
                ' setting. The source AuthSetting is read without a null check.
                _DeviceData_V70.Authentication.AuthSetting = DataConvertV70.UnityToUnity.V421toV70.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceData_V70.Authentication.UserCollection = DataConvertV70.UnityToUnity.V421toV70.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceData_V70.Authentication.TrackCollection = DataConvertV70.UnityToUnity.V421toV70.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return (_DeviceData_V70)
        End Function

    End Class
End Namespace
