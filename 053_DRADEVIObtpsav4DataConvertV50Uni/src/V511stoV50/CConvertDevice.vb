' Builds 5.0 device objects from 5.1.1s ones. DeviceToV50 copies the identifying fields of a
' device. DataDataToV50 assembles the device data by handing the address and authentication
' sections to the converter for each kind of entry, and it skips any section or collection that is
' Nothing.
Namespace V511stoV50
Public Class CConvertDevice

#Region "Convert From V511s to V50"
    ''' <summary>
    ''' Convert Device
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV50.CDevice

        Dim _tmpObj As DataObjectV50.CDevice
        ' Only these six fields are copied. Every other property of the 5.0 device keeps the value
        ' the new object starts with.
        _tmpObj = New DataObjectV50.CDevice()
        With _Device
            _tmpObj.FWVersion = .FWVersion
            _tmpObj.HostAddress = .HostAddress
            _tmpObj.MacAddress = .MacAddress
            _tmpObj.ModelName = .ModelName

            _tmpObj.SysName = .SysName
            _tmpObj.SysObjectId = .SysObjectId
        End With
        Return _tmpObj
    End Function

    ''' <summary>
    ''' Convert DeviceData
    ''' </summary>
    Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData) As DataObjectV50.Device.CDeviceData
        Dim _tmpObj As DataObjectV50.Device.CDeviceData
        _tmpObj = New DataObjectV50.Device.CDeviceData()
        '==================================================================================================================================
        '  Create Address
        '==================================================================================================================================
        _tmpObj.Address = New DataObjectV50.Device.CAddress
        ' The 5.0 Address is always created, even when the source has none, so the result always
        ' carries an Address. Each of its three collections is set only when the matching source
        ' collection exists.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _tmpObj.Address.AbbrCollection = DataConvertV50.UnityToUnity.V511stoV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _tmpObj.Address.GroupAbbrCollection = DataConvertV50.UnityToUnity.V511stoV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _tmpObj.Address.ProgramKeyCollection = DataConvertV50.UnityToUnity.V511stoV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '==================================================================================================================================
        '  Create Authentication
        '==================================================================================================================================
        If Not _DeviceData.Authentication Is Nothing Then
            ' Unlike Address, Authentication is left unset when the source has none. When it is
            ' present, AuthSetting is converted with Nothing as dest, so CAuthSetting.ConvertItem
            ' creates a fresh object.
            _tmpObj.Authentication = New DataObjectV50.Device.CAuthentication
            _tmpObj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            ' The user and track collections are converted only when present; otherwise they keep
            ' what the new Authentication object holds.
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                _tmpObj.Authentication.UserCollection = DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _tmpObj.Authentication.TrackCollection = DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If


        Return _tmpObj
    End Function

#End Region

End Class
End Namespace
