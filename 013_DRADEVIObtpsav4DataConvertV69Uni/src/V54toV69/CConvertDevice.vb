' Builds 6.9 device objects from 5.4 ones. DevicetoV69 copies the device identity fields.
' DataDatatoV69 assembles the device data by handing each address and authentication collection to
' its own converter class and combining the results into a new object. The application options and
' the monochrome flag are passed down to the user and track converters, and one option decides how
' a user-selected track type is mapped.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V54toV69.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace V54toV69
Public Class CConvertDevice
    ''' <summary>
    ''' Convert Device To Version 6
    ''' </summary>
    Public Shared Function DevicetoV69(ByVal _Device As DataObjectV54.CDevice) As DataObjectV69.CDevice
        ' A new object is created on each call and only these six identity fields are copied, so
        ' any other members keep their constructor defaults.
        Dim objDevice As DataObjectV69.CDevice = New DataObjectV69.CDevice()
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId
        Return objDevice
    End Function

    ''' <summary>
    ''' Convert Data Device to V6
    ''' </summary>
    ''' <param name="_DeviceData">Data Device V5</param>
    ''' <returns>Data Device V6</returns>
    Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV54.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
    As DataObjectV69.Device.CDeviceData
        Dim objTempDevice As DataObjectV69.Device.CDeviceData = New DataObjectV69.Device.CDeviceData()
        ' Address is always created, so the result has a non-Nothing Address even when the source
        ' has none. Each address collection is converted only when present in the source and
        ' otherwise stays as the constructor leaves it.
        objTempDevice.Address = New DataObjectV69.Device.CAddress()

        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                objTempDevice.Address.AbbrCollection = V54toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                objTempDevice.Address.GroupAbbrCollection = V54toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                objTempDevice.Address.ProgramKeyCollection = V54toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication stays unset when the source lacks it.
        If Not _DeviceData.Authentication Is Nothing Then
            objTempDevice.Authentication = New DataObjectV69.Device.CAuthentication()
            ' CAuthSetting.ConvertItem uses this option to turn a UserSelect track type into
            ' OnWithUserAuthentication when True or None when False.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as dest, so the converter creates a fresh setting. The source
            ' AuthSetting is read without a Nothing check, so it must be present whenever
            ' Authentication is.
            objTempDevice.Authentication.AuthSetting = V54toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                objTempDevice.Authentication.UserCollection = V54toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                objTempDevice.Authentication.TrackCollection = V54toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return objTempDevice
    End Function
End Class
End Namespace
