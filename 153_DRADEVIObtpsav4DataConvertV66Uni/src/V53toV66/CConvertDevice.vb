' Converts a V53 device and its stored data into new V66 objects, leaving the conversion of each
' part to the Address and UserAuth converters. DevicetoV66 copies the identifying fields.
' DataDatatoV66 routes address books and authentication data through their converters, passing
' along the application option and the monochrome flag those converters take.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V53toV66
Public Class CConvertDevice
    ''' <summary>
    ''' Convert device
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV53.CDevice) As DataObjectV66.CDevice
        ' Only these six identity fields are carried over, and all other members keep the values
        ' set by the V66 constructor.
        Dim objReturn As New DataObjectV66.CDevice()
        objReturn.FWVersion = _Device.FWVersion
        objReturn.HostAddress = _Device.HostAddress
        objReturn.MacAddress = _Device.MacAddress
        objReturn.ModelName = _Device.ModelName
        objReturn.SysName = _Device.SysName
        objReturn.SysObjectId = _Device.SysObjectId

        Return objReturn
    End Function

    ''' <summary>
    ''' Convert device data
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <param name="_AppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
        Dim objReturn As New DataObjectV66.Device.CDeviceData()
        ' The V66 Address is created even when the source has none, and each collection is
        ' converted only when present, so a missing one keeps the new CAddress's default.
        objReturn.Address = New DataObjectV66.Device.CAddress()
        If (Not _DeviceData.Address Is Nothing) Then
            If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                objReturn.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                objReturn.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                objReturn.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Authentication is built only when the source has it; otherwise it keeps whatever the new
        ' CDeviceData set.
        If (Not _DeviceData.Authentication Is Nothing) Then
            objReturn.Authentication = New DataObjectV66.Device.CAuthentication()
            ' The bulk user-select option is passed as IsNeedTrack, so it decides how a UserSelect
            ' track type is resolved. Passing Nothing as dest makes ConvertItem create a fresh
            ' setting.
            Dim bUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
            objReturn.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bUserSelect)
            If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                objReturn.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                objReturn.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return objReturn
    End Function
End Class
End Namespace
