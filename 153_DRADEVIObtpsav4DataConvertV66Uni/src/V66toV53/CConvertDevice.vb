' Converts V66 device objects into V53 objects. DeviceToV53 copies the device identity fields.
' DataDataToV53 builds the V53 device data by handing each address and authentication part to its
' own converter in the Address and UserAuth namespaces. It passes the application options and the
' monochrome flag along to the converters that take them. Nothing is shared between calls.
Imports WELTAREL_CLASS_SEARCH = DRADEVIO.bt.psa.v4.DataObjectV53
Imports WELTAREL_CLASS_SQL = DRADEVIO.bt.psa

Namespace V66toV53
    ''' <summary>Device情報の</summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' V66からV53へキャスト
        ''' </summary>
        Public Shared Function DeviceToV53(ByVal _Device As WELTAREL_CLASS_SQL.V4.DataObjectV66.CDevice) As WELTAREL_CLASS_SEARCH.CDevice
            ' Only these six identity fields are carried over; every other member of the new V53
            ' device keeps what its constructor sets.
            Dim _ret As New WELTAREL_CLASS_SEARCH.CDevice
            _ret.FWVersion = _Device.FWVersion
            _ret.HostAddress = _Device.HostAddress
            _ret.MacAddress = _Device.MacAddress
            _ret.ModelName = _Device.ModelName
            _ret.SysName = _Device.SysName
            _ret.SysObjectId = _Device.SysObjectId
            Return _ret
        End Function

        ''' <summary>
        ''' V66からV53へキャスト
        ''' </summary>
        Public Shared Function DataDataToV53(ByVal _DeviceData As WELTAREL_CLASS_SQL.V4.DataObjectV66.Device.CDeviceData, _
                                             ByVal _AppOption As WELTAREL_CLASS_SQL.V2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As WELTAREL_CLASS_SEARCH.Device.CDeviceData

            Dim _ret As New WELTAREL_CLASS_SEARCH.Device.CDeviceData

            With _ret
                ' The address container is always created, even when the source has no address
                ' data, so the result's Address is never Nothing. Each of the three collections is
                ' converted only when its source is present and otherwise keeps its default.
                .Address = New WELTAREL_CLASS_SEARCH.Device.CAddress
                If (_DeviceData.Address IsNot Nothing) Then
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Authentication is built only when the source has it; otherwise the result keeps
                ' whatever its constructor gives. _AppOption must be non-Nothing on this path,
                ' because an option is read from it here and it is passed on to the user and track
                ' converters.
                If (_DeviceData.Authentication IsNot Nothing) Then
                    .Authentication = New WELTAREL_CLASS_SEARCH.Device.CAuthentication
                    ' This option becomes the IsNeedTrack argument of CAuthSetting.ConvertItem.
                    ' There it decides whether a "UserSelect" track type turns into
                    ' "OnWithUserAuthentication" (True) or "None" (False).
                    Dim bConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    ' Nothing is passed as dest, so the converter always creates a fresh V53
                    ' authentication setting.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvertUserSelect)
                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                    End If
                End If
            End With

            Return _ret
        End Function

    End Class

End Namespace
