' Builds V52 device objects from V55 ones. DeviceToV52 copies the device identity fields into a
' new object. DataDataToV52 assembles the device data by handing each address collection and each
' authentication part to the matching converter in V55toV52. Along the way it passes the
' application options that steer user, track and user-select handling.
Namespace V55toV52
    Public Class CConvertDevice
        ''' <summary>
        ''' Device conversion(V55 -> V52)
        ''' </summary>
        ''' <param name="_Device">Target Item</param>
        ''' <returns>Device</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV52(ByVal _Device As DataObjectV55.CDevice) As DataObjectV52.CDevice
            ' Always a new object; the six identity fields are copied unchanged and nothing else
            ' is set.
            Dim dstDevice As DataObjectV52.CDevice = New DataObjectV52.CDevice()
            With dstDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return dstDevice
        End Function

        ''' <summary>
        ''' DeviceData conversion(V55 -> V52)
        ''' </summary>
        ''' <param name="_DeviceData">Target Item</param>
        ''' <returns>DeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV52.Device.CDeviceData
            Dim dstDeviceData As DataObjectV52.Device.CDeviceData = New DataObjectV52.Device.CDeviceData()

            ' The address container is always created, even when the source has none; each
            ' collection is converted only when present, so a missing one stays as the new
            ' CAddress leaves it.
            dstDeviceData.Address = New DataObjectV52.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    dstDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    dstDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    dstDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it; otherwise the result keeps
            ' whatever the new CDeviceData holds for it, and _AppOption is not read.
            If _DeviceData.Authentication IsNot Nothing Then
                dstDeviceData.Authentication = New DataObjectV52.Device.CAuthentication

                Dim IsTrackUserSelect As Boolean

                ' BulkFunctionConvertUserSelect decides how CAuthSetting.ConvertItem maps a
                ' "UserSelect" track type: True gives "OnWithUserAuthentication" and False gives
                ' "None". Passing Nothing as dest makes ConvertItem create a fresh setting;
                ' AuthSetting itself is not null-checked.
                IsTrackUserSelect = _AppOption.BulkFunctionConvertUserSelect
                dstDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                             Nothing, _
                                                                                             IsTrackUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    dstDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only by the track conversion.
                    dstDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return dstDeviceData
        End Function
    End Class
End Namespace
