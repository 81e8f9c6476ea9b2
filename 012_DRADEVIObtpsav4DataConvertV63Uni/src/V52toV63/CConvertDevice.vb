' Builds V63 device objects from their V52 counterparts. DevicetoV63 copies a device's identity
' fields. DataDatatoV63 assembles the device data by passing each address and authentication
' collection to the matching converter in the Address and UserAuth namespaces, and it skips any
' source part that is Nothing. The app option decides how a user-selected track type is converted,
' and the monochrome flag is passed on to the user and track converters.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device

Namespace V52toV63
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are copied, always into a new object.
        ''' </summary>
        Public Shared Function DevicetoV63(ByVal _Device As DataObjectV52.CDevice) As DataObjectV63.CDevice

            Dim V63 As New DataObjectV63.CDevice
            With V63
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return V63

        End Function

        ''' <summary>
        ''' DeviceData情報をV63情報にコンバート
        ''' </summary>
        ''' <param name="_DeviceData">V52情報</param>
        ''' <returns>V63情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, _
                                                   ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                    ByVal IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData

            Dim toV63 As New DataObjectV63.Device.CDeviceData

            'Address
            toV63.Address = New DataObjectV63.Device.CAddress
            ' Address is always created, even when the source has none, so the result never has a
            ' Nothing Address; Authentication, by contrast, stays unset when the source lacks it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Each collection is converted only when present; a missing one leaves
                    ' whatever the new CAddress holds by default.
                    toV63.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    toV63.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    toV63.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                toV63.Authentication = New DataObjectV63.Device.CAuthentication
                ' This flag becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
                ' whether a UserSelect track type turns into OnWithUserAuthentication or None.
                Dim convertByUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a fresh V63 setting.
                ' AuthSetting is not checked here, so it must be present whenever Authentication
                ' is.
                toV63.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                     Nothing, _
                                                                                     convertByUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users receive the whole app option and the monochrome flag; tracks receive
                    ' only the monochrome flag.
                    toV63.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                                              _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    toV63.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                                                IsMonochrome)
                End If

            End If

            Return toV63

        End Function


    End Class
End Namespace
