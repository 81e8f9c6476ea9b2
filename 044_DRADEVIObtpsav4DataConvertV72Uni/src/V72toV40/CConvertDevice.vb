' Builds V40 device objects from V72 ones. DeviceToV40 copies a device's identifying fields into a
' new object. DataDataToV40 builds device data by passing each present sub-part (address
' collections, authentication settings, users, tracks) to the type-specific converters and
' skipping parts that are Nothing. The application option object is passed on to the user
' converter, and its user-select flag to the auth-setting converter.
Namespace V72toV40
Public Class CConvertDevice
#Region "Device to V40"
    ''' <summary>
    ''' Always returns a new V40 device with six identity fields copied straight across; the source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function DeviceToV40(ByVal _Device As DataObjectV72.CDevice) As DataObjectV40.CDevice
        Dim _Device40 As New DataObjectV40.CDevice
        With _Device40
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _Device40
    End Function
#End Region

#Region "CDeviceData to V40"
    Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV40.Device.CDeviceData
        Dim _DeviceData40 As New DataObjectV40.Device.CDeviceData

        '-------------------------------------------------
        '   Address
        '-------------------------------------------------
        _DeviceData40.Address = New DataObjectV40.Device.CAddress
        ' Address is created even when the source has none, so callers always receive a
        ' non-Nothing Address. Its collections stay at their defaults unless the matching source
        ' collection exists.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then _DeviceData40.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _DeviceData40.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _DeviceData40.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If

        '--------------------------------------------
        '認証、認証ユーザー、Track & Count
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is created only when the source has it; otherwise the new device data
            ' keeps whatever its constructor set.
            _DeviceData40.Authentication = New DataObjectV40.Device.CAuthentication()

            ' This flag decides how a "UserSelect" track type is mapped by
            ' CAuthSetting.ConvertItem. Passing Nothing as the destination makes that method
            ' create the object.
            Dim IsBulkFunctionConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
            _DeviceData40.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsBulkFunctionConvertUserSelect)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                _DeviceData40.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _DeviceData40.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return _DeviceData40
    End Function
#End Region


End Class
End Namespace
