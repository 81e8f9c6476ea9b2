' Builds v55 device objects from their v4.2.1 counterparts. DevicetoV55 copies a device's identity
' fields. DataDatatoV55 rebuilds the address book and authentication data by passing each
' collection to its matching converter in the Address and UserAuth namespaces. Every result is a
' new object, and the v4.2.1 input is only read.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V421toV55
    Public Class CConvertDevice
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV421.CDevice) As DataObjectV55.CDevice
            ' Only these six identity fields are copied, so every other property of the new v55
            ' device keeps its default value.
            Dim _Deviceresult As New DataObjectV55.CDevice
            _Deviceresult.FWVersion = _Device.FWVersion
            _Deviceresult.HostAddress = _Device.HostAddress
            _Deviceresult.MacAddress = _Device.MacAddress
            _Deviceresult.ModelName = _Device.ModelName
            _Deviceresult.SysName = _Device.SysName
            _Deviceresult.SysObjectId = _Device.SysObjectId
            Return _Deviceresult
        End Function

        Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
            Dim _DeviceDataResult As New DataObjectV55.Device.CDeviceData

            ' The Address object is always created, so a source with no address data still yields
            ' an empty, non-null v55 Address. Each of its collections is converted only when the
            ' source collection exists.
            _DeviceDataResult.Address = New DataObjectV55.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataResult.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataResult.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataResult.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is left unset in the result when the source has none.
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataResult.Authentication = New DataObjectV55.Device.CAuthentication
                With _DeviceDataResult.Authentication
                    ' Passing Nothing makes ConvertItem create a new v55 auth setting rather than
                    ' update an existing one.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                End With
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The app options go only to the user converter, and the monochrome flag only
                    ' to the track converter.
                    _DeviceDataResult.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataResult.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If


            Return _DeviceDataResult
        End Function
    End Class
End Namespace
