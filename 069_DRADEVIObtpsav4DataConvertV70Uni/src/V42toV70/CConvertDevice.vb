' Builds V70 device objects from V42 ones. DevicetoV70 copies the identifying fields into a new
' device. DataDatatoV70 creates new device data in which only the address book and authentication
' parts are converted, through the Address and UserAuth converters. Each part whose source is
' Nothing is skipped. The app option and the monochrome flag are only passed on to the user and
' track collection converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Namespace V42toV70

Public Class CConvertDevice


#Region "Function"

#Region "DevicetoV70"
    ''' <summary>
    ''' convert DeviceV42 to DeviceV70
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV70(ByVal _Device As DataObjectV42.CDevice) As DataObjectV70.CDevice

        ' A new V70 device is created on every call and the source is only read; _Device must not
        ' be Nothing, since its fields are read directly.
        Dim _DeviceV70 As New DataObjectV70.CDevice
        With _DeviceV70
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _DeviceV70

    End Function
#End Region

#Region "DataDatatoV70"
    ''' <summary>
    ''' convert  DataData (v42) to DataData (V70)
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks>converts Address and Authentication only</remarks>
    Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, _
                                        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                        ByVal IsMonochrome As Boolean) As DataObjectV70.Device.CDeviceData
        ' Address is always set, even when the source has none, so callers get an empty address
        ' part rather than Nothing. Authentication is set only when the source has one.
        Dim _DeviceDataV70 As New DataObjectV70.Device.CDeviceData

        With _DeviceDataV70
            '--- Address
            .Address = New DataObjectV70.Device.CAddress

            ' Each address collection is converted only when present; an absent one keeps whatever
            ' the new V70 CAddress holds.
            If _DeviceData.Address IsNot Nothing Then
                '--- AbbrCollection
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '--- GroupAbbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = _
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '--- ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = _
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '--- Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' AuthSetting is then converted with Nothing as dest, so CAuthSetting.ConvertItem
                ' creates a fresh V70 setting. The source AuthSetting must be non-Nothing here,
                ' because its parts are read without checks.
                .Authentication = New DataObjectV70.Device.CAuthentication
                '--- AuthSetting
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is used only by the user collection conversion.
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                '--- TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

        End With

        Return _DeviceDataV70
    End Function
#End Region

#End Region

End Class
End Namespace
