' Builds V67 device objects from V72 ones: DevicetoV67 copies the identity fields of a device, and
' DataDatatoV67 converts the address book and user authentication data by handing each part to the
' matching converter in the Address and UserAuth namespaces. Both return newly created top-level
' objects.
Imports V2 = DRADEVIO.bt.psa.v2
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV67
Public Class CConvertDevice

#Region "Device"

    ''' <summary>
    ''' Device converter
    ''' </summary>
    Public Shared Function DevicetoV67(ByVal _Device As V72.CDevice) As V67.CDevice

        ' Only these six fields are carried over; every other property keeps whatever a new V67
        ' device holds.
        Dim V67Device As New V67.CDevice

        V67Device.FWVersion = _Device.FWVersion
        V67Device.HostAddress = _Device.HostAddress
        V67Device.MacAddress = _Device.MacAddress
        V67Device.ModelName = _Device.ModelName
        V67Device.SysName = _Device.SysName
        V67Device.SysObjectId = _Device.SysObjectId

        Return V67Device

    End Function

#End Region

#Region "Data"
    ''' <summary>
    ''' DeviceData converter
    ''' </summary>
    Public Shared Function DataDatatoV67(ByVal _DeviceData As V72.Device.CDeviceData, ByVal _AppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V67.Device.CDeviceData

        Dim V67Data As New V67.Device.CDeviceData

        ' Address is created even when the source has none, so the result always has an Address;
        ' each collection is converted only when the source one is set.
        V67Data.Address = New V67.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                V67Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                V67Data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                V67Data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If Not _DeviceData.Authentication Is Nothing Then
            V67Data.Authentication = New V67.Device.CAuthentication()
            ' This option decides, inside the auth setting conversion, whether a "UserSelect"
            ' track type becomes "OnWithUserAuthentication" (True) or "None" (False).
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' AuthSetting is converted without a null check and with Nothing as target, so a fresh
            ' V67 setting is always made and the source AuthSetting must be set.
            V67Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                V67Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Convert Track
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                ' IsMonochrome is used only here, passed on to the track conversion.
                V67Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If

        End If
        Return V67Data

    End Function

#End Region

End Class
End Namespace
