' Builds V65 device objects from V67 ones. DevicetoV65 copies the device identity fields.
' DataDatatoV65 assembles the device data by passing each address and authentication collection to
' its own converter. Null sections in the source are skipped rather than converted, except that an
' Address container is always created. The app option and the monochrome flag are passed on to the
' user and track converters, where they decide how print and track settings are mapped.
Namespace V67toV65
Public Class CConvertDevice
    ''' <summary>
    ''' Copies six identity fields one to one; no other device state is carried over.
    ''' </summary>
    Public Shared Function DevicetoV65(ByVal _Device As DataObjectV67.CDevice) As DataObjectV65.CDevice
        Dim Dev As New DataObjectV65.CDevice
        Dev.FWVersion = _Device.FWVersion
        Dev.HostAddress = _Device.HostAddress
        Dev.MacAddress = _Device.MacAddress
        Dev.ModelName = _Device.ModelName
        Dev.SysName = _Device.SysName
        Dev.SysObjectId = _Device.SysObjectId
        Return Dev
    End Function

    Public Shared Function DataDatatoV65(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.CDeviceData
        Dim DataDev As New DataObjectV65.Device.CDeviceData
        DataDev.Address = New DataObjectV65.Device.CAddress
        ' Dev.Address is created before this check, so a source without Address still yields an
        ' empty V65 address container. Each collection inside it is converted only when the source
        ' has that collection.
        If _DeviceData.Address IsNot Nothing Then
            '----------------Address-------------------'
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DataDev.Address.AbbrCollection = V67toV65.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DataDev.Address.GroupAbbrCollection = V67toV65.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DataDev.Address.ProgramKeyCollection = V67toV65.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        '----------------Authentication-------------------'
        If _DeviceData.Authentication IsNot Nothing Then
            DataDev.Authentication = New DataObjectV65.Device.CAuthentication()
            ' BulkFunctionConvertUserSelect becomes IsNeedTrack, which decides whether a V67 track
            ' type of UserSelect turns into OnWithUserAuthentication or None. Passing Nothing as
            ' dest makes ConvertItem create a new setting object.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            DataDev.Authentication.AuthSetting = V67toV65.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DataDev.Authentication.UserCollection = V67toV65.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DataDev.Authentication.TrackCollection = V67toV65.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If


        Return DataDev
    End Function
End Class
End Namespace
