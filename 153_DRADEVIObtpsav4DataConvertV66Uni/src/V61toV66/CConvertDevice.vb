' Builds V66 device objects from their source counterparts. DevicetoV66 copies a device's
' identifying fields into a new object. DataDatatoV66 assembles the address book and
' authentication sections by calling the converters for abbreviations, groups, program keys, auth
' settings, users and tracks. The application options and the monochrome flag are passed down so
' those converters can adjust what they produce.
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.UserProfile
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V61toV66


Namespace V61toV66
Public Class CConvertDevice

    'Convert Function
    'DataObjectV66.CDevice
    ''' <summary>
    ''' Convert Top-level CDevice
    ''' </summary>
    ''' <param name="_Device">source _Device data</param>
    ''' <returns>CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV66.CDevice) As DataObjectV66.CDevice
        ' The input is already a V66 CDevice; a new instance is created and only the six fields
        ' below are carried over, so any other member of the result keeps whatever the constructor
        ' gives it.
        Dim _CDeviceV66 As New DataObjectV66.CDevice()
        _CDeviceV66.FWVersion = _Device.FWVersion
        _CDeviceV66.HostAddress = _Device.HostAddress
        _CDeviceV66.MacAddress = _Device.MacAddress
        _CDeviceV66.ModelName = _Device.ModelName
        _CDeviceV66.SysName = _Device.SysName
        _CDeviceV66.SysObjectId = _Device.SysObjectId
        Return _CDeviceV66
    End Function


    'Convert Function
    'DataObjectV61.Device.CDeviceData => DataObjectV66.Device.CDeviceData
    ''' <summary>
    ''' Convert Device data
    ''' </summary>
    ''' <param name="_DeviceData">source device data</param>
    ''' <returns>CDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV61.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
        Dim DeviceData As New DataObjectV66.Device.CDeviceData()
        ' The Address container is created even when the source has none, so the result always has
        ' an Address; each sub-collection is converted only if the source holds it and otherwise
        ' stays as the V66 constructor leaves it.
        DeviceData.Address = New DataObjectV66.Device.CAddress()
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                DeviceData.Address.AbbrCollection = V61toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                DeviceData.Address.GroupAbbrCollection = V61toV66.Address.CGroupAbbr.Convert( _
                                                                            _DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                DeviceData.Address.ProgramKeyCollection = V61toV66.Address.CProgramKey.Convert( _
                                                                            _DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is built only when the source has one; without it the V66 Authentication
        ' member is left untouched.
        If Not _DeviceData.Authentication Is Nothing Then
            DeviceData.Authentication = New DataObjectV66.Device.CAuthentication()
            ' This option decides how a V61 track type of "UserSelect" is rewritten inside
            ' CAuthSetting.ConvertItem.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as the ByRef destination, so ConvertItem always creates a new
            ' setting, which reaches this code only through its return value.
            DeviceData.Authentication.AuthSetting = V61toV66.UserAuth.CAuthSetting.ConvertItem( _
                                                            _DeviceData.Authentication.AuthSetting, _
                                                            Nothing, _
                                                            IsNeedTrack)
            ' Users receive the full application options and the monochrome flag, while tracks
            ' below receive only the flag.
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                DeviceData.Authentication.UserCollection = V61toV66.UserAuth.CUser.CreateCollection( _
                                                                _DeviceData.Authentication.UserCollection, _
                                                                _AppOption, _
                                                                IsMonochrome)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                DeviceData.Authentication.TrackCollection = V61toV66.UserAuth.CTrack.CreateCollection( _
                                                                            _DeviceData.Authentication.TrackCollection, _
                                                                            IsMonochrome)
            End If
        End If

        Return DeviceData
    End Function

End Class
End Namespace
