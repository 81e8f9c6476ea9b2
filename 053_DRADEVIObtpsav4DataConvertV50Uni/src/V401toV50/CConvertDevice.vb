' Converts top-level V401 device records into their V50 counterparts. DeviceToV50 copies the
' device identity fields. DataDataToV50 assembles V50 device data by handing each address and
' authentication section to the per-section converters in the Address and UserAuth namespaces. A
' source section or collection that is Nothing is skipped instead of being converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V401toV50
    '*********************************************
    '*   Convert V401 Object to Convert V50 Object 
    '*********************************************
    Public Class CConvertDevice

#Region "CONVERT FROM V401 TO OBJECT V50"
        ''' <summary>
        ''' Convert From V401 to V50
        ''' </summary>
        ''' <param name="_Device">v401 object device</param>
        ''' <returns>v50 object device</returns>
        Public Shared Function DeviceToV50(ByVal _Device As DataObjectV401.CDevice) As CDevice
            ' Only firmware version, host and MAC address, model name, system name and object id
            ' are carried over; every other property keeps whatever the V50 constructor sets.
            Dim _DeviceObj As New DataObjectV50.CDevice()
            _DeviceObj.FWVersion = _Device.FWVersion
            _DeviceObj.HostAddress = _Device.HostAddress
            _DeviceObj.MacAddress = _Device.MacAddress
            _DeviceObj.ModelName = _Device.ModelName
            _DeviceObj.SysName = _Device.SysName
            _DeviceObj.SysObjectId = _Device.SysObjectId
            Return _DeviceObj
        End Function
        ''' <summary>
        ''' Convert From V401 to V50
        ''' </summary>
        ''' <param name="_DeviceData">V401 object devicedata</param>
        ''' <returns>v50 object devicedata</returns>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.CDeviceData
            ' _AppOption is used only when converting the user collection.
            Dim _DeviceDataObj As New Device.CDeviceData

            ' Address is created unconditionally, so the result always has an Address object even
            ' when the source has none. Its collections stay unset unless the matching source
            ' collection exists.
            _DeviceDataObj.Address = New Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then 'new in v4
                    _DeviceDataObj.Address.AbbrCollection = V401toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then 'new in v4
                    _DeviceDataObj.Address.GroupAbbrCollection = V401toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _DeviceDataObj.Address.ProgramKeyCollection = V401toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it; otherwise the V50 property is
            ' left as the constructor set it.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataObj.Authentication = New DataObjectV50.Device.CAuthentication
                ' Passing Nothing makes CAuthSetting.ConvertItem create a fresh V50 setting, which
                ' is then stored here.
                _DeviceDataObj.Authentication.AuthSetting = V401toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ' User and track collections are handled independently; a missing one is left
                ' unset, not replaced by an empty collection.
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceDataObj.Authentication.UserCollection = V401toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataObj.Authentication.TrackCollection = V401toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataObj

        End Function

#End Region

    End Class
End Namespace
