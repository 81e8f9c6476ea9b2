' Converts device identity and device data from the V515s object model into new V611 objects.
' DevicetoV611 copies the identity fields. DataDatatoV611 builds the data container and hands the
' address and user-authentication parts to the converters in the Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V515stoV611
Public Class CConvertDevice

#Region "V515stoV611の変換処理"
    ''' <summary>
    ''' Copies only the six identity fields into a new V611 device. Every other member keeps
    ''' whatever its constructor gives.
    ''' </summary>
    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV515s.CDevice) As DataObjectV611.CDevice
        Dim iRet As New DataObjectV611.CDevice
        iRet.FWVersion = _Device.FWVersion
        iRet.HostAddress = _Device.HostAddress
        iRet.MacAddress = _Device.MacAddress
        iRet.ModelName = _Device.ModelName
        iRet.SysName = _Device.SysName
        iRet.SysObjectId = _Device.SysObjectId
        Return iRet
    End Function

    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV515s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
        'DataObject
        Dim iRet As New DataObjectV611.Device.CDeviceData

        ' The Address container is always created, even when the source has none. Only the
        ' collections whose source collection is not Nothing are filled; the others keep the new
        ' CAddress defaults.
        iRet.Address = New DataObjectV611.Device.CAddress()
        'V5.0 Data.Address
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                iRet.Address.AbbrCollection = V515stoV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                iRet.Address.GroupAbbrCollection = V515stoV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                iRet.Address.ProgramKeyCollection = V515stoV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'V5.0 Data.Auth
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has one. AuthSetting is converted
            ' with a Nothing dest, so ConvertItem allocates a new object. The source AuthSetting
            ' is not checked for Nothing before the call.
            iRet.Authentication = New DataObjectV611.Device.CAuthentication()
            iRet.Authentication.AuthSetting = V515stoV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The app option goes only to the user conversion, and IsMonochrome goes only to
                ' the track conversion.
                iRet.Authentication.UserCollection = V515stoV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                iRet.Authentication.TrackCollection = V515stoV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return iRet

    End Function

#End Region


End Class
End Namespace
