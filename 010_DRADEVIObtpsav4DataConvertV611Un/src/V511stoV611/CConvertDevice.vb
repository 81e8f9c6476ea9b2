' Converts a V5.1 device and its device data into V6.11 objects. DevicetoV611 copies the device
' identity fields. DataDatatoV611 builds new V6.11 address and authentication containers and
' delegates each collection to the matching converter in the V511stoV611 namespaces. It passes the
' application option on to user conversion and the monochrome flag on to track conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V511stoV611.UserAuth.CUser
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V511stoV611.UserAuth.CTrack
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V511stoV611
Public Class CConvertDevice

#Region "DataVersionConvert V5.1 <-> V6.11"

    ''' <summary>
    ''' Only six identity fields are copied; every other property of the new V6.11 device keeps
    ''' whatever its constructor sets.
    ''' </summary>
    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV611.CDevice

        Dim _DeviceToV611 As New DataObjectV611.CDevice

        _DeviceToV611.FWVersion = _Device.FWVersion
        _DeviceToV611.HostAddress = _Device.HostAddress
        _DeviceToV611.MacAddress = _Device.MacAddress
        _DeviceToV611.ModelName = _Device.ModelName

        _DeviceToV611.SysName = _Device.SysName
        _DeviceToV611.SysObjectId = _Device.SysObjectId


        Return _DeviceToV611
    End Function

    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
        Dim _DeviceData_V611 As New DataObjectV611.Device.CDeviceData

        ' An Address container is created even when the source has none, so the result's Address
        ' is never Nothing; absent source collections stay as the constructor leaves them.
        _DeviceData_V611.Address = New DataObjectV611.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceData_V611.Address.AbbrCollection = DataConvertV611.UnityToUnity.V511stoV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceData_V611.Address.GroupAbbrCollection = DataConvertV611.UnityToUnity.V511stoV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceData_V611.Address.ProgramKeyCollection = DataConvertV611.UnityToUnity.V511stoV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has one; otherwise the result's
        ' Authentication is left as the constructor sets it.
        If _DeviceData.Authentication IsNot Nothing Then
            _DeviceData_V611.Authentication = New DataObjectV611.Device.CAuthentication

            ' AuthSetting is converted without a null check, and passing Nothing makes ConvertItem
            ' build a new V6.11 object. A missing source AuthSetting therefore throws.
            _DeviceData_V611.Authentication.AuthSetting = DataConvertV611.UnityToUnity.V511stoV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _DeviceData_V611.Authentication.UserCollection = DataConvertV611.UnityToUnity.V511stoV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceData_V611.Authentication.TrackCollection = DataConvertV611.UnityToUnity.V511stoV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _DeviceData_V611
    End Function

#End Region

End Class
End Namespace
