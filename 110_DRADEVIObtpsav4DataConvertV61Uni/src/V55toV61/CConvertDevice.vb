' Builds V61 device objects from V55 ones. DeviceToV61 copies the device identity fields into a
' new object. DataDataToV61 assembles the device data by handing each address and authentication
' collection to its own converter class. It also passes along the application options and the
' monochrome flag where the user and track converters take them.
Imports v27 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports v31 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports v19 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v10 = DRADEVIO.bt.psa.v4.DataObjectV31

Namespace V55toV61
Public Class CConvertDevice

    ''' <summary>
    ''' Always returns a new object, and only these six identity fields are carried over.
    ''' </summary>
    Public Shared Function DeviceToV61(ByVal _Device As v27.CDevice) As v31.CDevice
        Dim _DeviceV61 As New v31.CDevice()
        _DeviceV61.FWVersion = _Device.FWVersion
        _DeviceV61.HostAddress = _Device.HostAddress
        _DeviceV61.MacAddress = _Device.MacAddress
        _DeviceV61.ModelName = _Device.ModelName
        _DeviceV61.SysName = _Device.SysName
        _DeviceV61.SysObjectId = _Device.SysObjectId
        Return _DeviceV61
    End Function

    Public Shared Function DataDataToV61(ByVal _DeviceData As v27.Device.CDeviceData, ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v31.Device.CDeviceData

        Dim _Data As New v31.Device.CDeviceData()

        '-----------------------------------------------------------------------
        'Address
        '-----------------------------------------------------------------------
        _Data.Address = New v31.Device.CAddress()

        ' The V61 Address is created even when the source has none. Each collection is converted
        ' only when present in the source; otherwise it keeps the new object's default.
        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _Data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _Data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '-----------------------------------------------------------------------
        'Authentication
        '-----------------------------------------------------------------------
        If _DeviceData.Authentication IsNot Nothing Then

            ' Authentication is created only when the source has one. A V55 device without it
            ' yields V61 data whose Authentication is left as the CDeviceData constructor leaves
            ' it.
            _Data.Authentication = New v31.Device.CAuthentication()

            ' The bulk user-select option becomes IsNeedTrack, which decides how a 'UserSelect'
            ' track type is mapped. _AppOption must not be Nothing on this path.
            Dim BiUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing as dest makes the converter allocate a new AuthSetting. The source
            ' AuthSetting must be present, because the converter reads it without a check.
            _Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, BiUserSelect)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If
        Return _Data
    End Function

End Class
End Namespace
