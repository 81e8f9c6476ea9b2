' Builds DataObjectV40 device objects from DataObjectV53 ones. DeviceToV40 copies the device
' identity fields, and DataDataToV40 assembles the device data by delegating each address and
' authentication collection to the converter classes under V53toV40. Collections that are Nothing
' in the source are skipped, which leaves whatever the new destination objects hold by default.
Namespace V53toV40
Public Class CConvertDevice


    Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
        Dim _Device40 As New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice()
        _Device40.FWVersion = _Device.FWVersion
        _Device40.HostAddress = _Device.HostAddress
        _Device40.MacAddress = _Device.MacAddress
        _Device40.ModelName = _Device.ModelName
        _Device40.SysName = _Device.SysName
        _Device40.SysObjectId = _Device.SysObjectId
        Return _Device40
    End Function

    ''' <summary>
    ''' The result always gets a new Address object, even when the source Address is Nothing, but
    ''' Authentication is only created when the source has one. In that case _AppOption must not be
    ''' Nothing, because it is read for the tracking flag and passed to the user conversion.
    ''' </summary>
    Public Shared Function DataDataToV40(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
        Dim _DeviceData40 As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData()

        '/ Address
        _DeviceData40.Address = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAddress()
        If Not _DeviceData.Address Is Nothing Then
            'Abbr
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceData40.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'GroupAbbr
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _DeviceData40.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'ProgramKey
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceData40.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        '/Authentication
        If Not _DeviceData.Authentication Is Nothing Then
            _DeviceData40.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAuthentication()
            ' This flag decides how CAuthSetting.ConvertItem resolves a "UserSelect" track type:
            ' True gives "OnWithUserAuthentication" and False gives "None". Passing Nothing as
            ' dest makes ConvertItem create a fresh setting. The source AuthSetting is not checked
            ' here and must exist.
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            _DeviceData40.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV40.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)


            'User
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                _DeviceData40.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Track
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _DeviceData40.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return _DeviceData40
    End Function
End Class
End Namespace
