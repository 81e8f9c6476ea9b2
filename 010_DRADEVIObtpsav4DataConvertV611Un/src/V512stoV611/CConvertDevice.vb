' Converts a V512s device record and its device data into their V611 counterparts. DevicetoV611
' copies the identity fields. DataDatatoV611 builds new address and authentication sections and
' hands each collection to the matching converter in the Address and UserAuth namespaces. It
' passes the app option and the monochrome flag only to the converters that take them.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V512stoV611.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V512stoV611.UserAuth
Namespace V512stoV611
Public Class CConvertDevice
    Inherits Object

    ''' <summary>
    ''' DataObject xV512s->DataObject_v611.0.1
    ''' </summary>
    ''' <param name="_Device">v512sf[^</param>
    ''' <returns>DataObject_v611.0.1</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV611.CDevice
        ' Only these six identity values are carried over; every other member of the new V611
        ' device keeps the value its constructor gives it.
        Dim retData As New DataObjectV611.CDevice
        retData.FWVersion = _Device.FWVersion
        retData.HostAddress = _Device.HostAddress
        retData.MacAddress = _Device.MacAddress
        retData.ModelName = _Device.ModelName
        retData.SysName = _Device.SysName
        retData.SysObjectId = _Device.SysObjectId
        Return retData
    End Function


    ''' <summary>
    ''' DataObject 2.0 -> DataObject_v30.00ւÖ]
    ''' </summary>
    ''' <param name="_DeviceData">V512s?CDeviceData</param>
    ''' <param name="IsMonochrome">J[Ïs</param>
    ''' <returns>v611Ώ?o?f[^</returns>
    ''' <remarks>2012.11.26 V512s -> v611ɃR[h쐬</remarks>
    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
        Dim retData As New DataObjectV611.Device.CDeviceData

        '?|Xf[^CXg̓Ro[g

        retData.Address = New DataObjectV611.Device.CAddress

        'ITRomit背景4.1.40000.9202前Addressは常にnullだった（DefaultのCAddress.setするため）
        If Not _DeviceData.Address Is Nothing Then

            ' The V611 Address object is always created, even when the source has none, so the
            ' result never has a Nothing Address. Each collection is converted only when present
            ' in the source; otherwise the new object's default stays.
            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                retData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                retData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                retData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        ' Unlike Address, Authentication is left unset when the source has none. When it is
        ' present, AuthSetting is converted with Nothing as destination, so
        ' CAuthSetting.ConvertItem creates a fresh object.
        If Not _DeviceData.Authentication Is Nothing Then
            retData.Authentication = New DataObjectV611.Device.CAuthentication
            '[UUIDcN?ݒ?
            retData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                retData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                retData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return retData
    End Function


End Class
End Namespace
