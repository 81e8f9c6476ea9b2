' Turns a V52 device record and its device data into V53 objects, delegating each address and
' authentication collection to the matching converter class.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only the six identity fields into a new V53 device; any other device state is not
        ''' set here.
        ''' </summary>
        Public Shared Function DeviceToV53(ByVal _Device As DataObjectV52.CDevice) As DataObjectV53.CDevice
            Dim ret As New DataObjectV53.CDevice

            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId

            Return ret
        End Function

        Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, _
                                             ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim ret As New DataObjectV53.Device.CDeviceData

            ' The V53 Address is always created, even when the source has none, and each of its
            ' collections stays unset when the matching source collection is missing.
            ret.Address = New DataObjectV53.Device.CAddress

            ' Abbr
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' Group
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' Program
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' AuthenticationInfo
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is built only when the source has it; in that case AuthSetting
                ' must be non-null and _AppOption must be given, since both are read without a
                ' check.
                ret.Authentication = New DataObjectV53.Device.CAuthentication
                ' This option decides how a V52 track type of UserSelect is mapped in
                ' CAuthSetting.ConvertItem: True turns it into OnWithUserAuthentication, False
                ' into None.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest, so a new V53 auth setting is always created.
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                   Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                                        _AppOption, IsMonochrome)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return ret
        End Function

    End Class
End Namespace
