' Builds V74 device objects. DevicetoV74 copies six identifying fields of a device into a new V74
' device. DataDatatoV74 builds new V74 device data from V60 data, delegating the address lists to
' the Address converters and the authentication part to the UserAuth converters, and passes the
' app options and the monochrome flag through to them.
Namespace V60toV74
Public Class CConvertDevice

    Public Shared Function DevicetoV74(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) _
                                      As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice

        ' A new object is always returned; only the six identifying fields below are copied, so
        ' all other members keep the defaults of a new CDevice.
        DevicetoV74 = New DRADEVIO.bt.psa.v4.DataObjectV74.CDevice

        With DevicetoV74
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

    End Function

#Region "DeviceData"
    '##################################################################################
    '# Name       : DataDatatoV74
    '# Content    : Function DataDatatoV74
    '#            : 
    '# Date       : 2006/03/24
    '# Update     : 2008/03/26
    '# Update     : 2008/04/01
    '# Update     : 2008/04/04
    '# Update     : 2008/04/08
    '# Update     : 2008/04/09
    '##################################################################################
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData _
                                        , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        , ByVal IsMonochrome As Boolean) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData

        DataDatatoV74 = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData

#Region "Address"
        With DataDatatoV74
            ' The V74 address container is created even when the source has no address data, so
            ' callers always find a non-null Address; each list is replaced only when the matching
            ' V60 list exists, otherwise it keeps what a new CAddress holds.
            .Address = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
        End With
#End Region

#Region "Authentication"
        With DataDatatoV74
            ' Unlike Address, Authentication stays at the new object's default when the source has
            ' none.
            If Not _DeviceData.Authentication Is Nothing Then

                .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAuthentication
                ' _AppOption must be set whenever authentication data exists; this flag decides
                ' how a user-selected tracking mode is turned into a fixed one during the setting
                ' conversion.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create the setting; AuthSetting itself
                ' is not checked for Nothing, so it must be present whenever Authentication is.
                .Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

        End With
#End Region

    End Function

#End Region

End Class
End Namespace
