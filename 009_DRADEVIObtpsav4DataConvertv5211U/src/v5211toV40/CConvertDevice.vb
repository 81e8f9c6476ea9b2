' Converts a V5211 device and its device data into V40 objects. DeviceToV40 copies the identifying
' fields of the device. DataDataToV40 walks the address and authentication parts. It hands each
' collection to the matching converter under UnityToUnity.v5211toV40 and skips any part whose
' source is Nothing. The application option controls how the auth-setting converter resolves
' tracking, and it is also forwarded to the user converter.
Namespace v5211toV40
Public Class CConvertDevice

    Public Shared Function DeviceToV40(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV40.CDevice

        '# Initiate object
        Dim cdv As New DataObjectV40.CDevice()

        With cdv
            ' Only these six identity and network fields are copied; the new V40 device keeps its
            ' defaults for everything else.
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return cdv

    End Function

    Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData

        '# Initiate object
        Dim cldv40 As New DataObjectV40.Device.CDeviceData()

        ' The result always gets an Address container, even when the source has none, so callers
        ' can read cldv40.Address without a null check. Its collections stay at their defaults
        ' unless filled below.
        cldv40.Address = New DataObjectV40.Device.CAddress

        'Address Group
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ' Each address collection is converted independently, and only when the source
                ' collection exists.
                cldv40.Address.AbbrCollection = v4.DataConvertv5211.UnityToUnity.v5211toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                cldv40.Address.GroupAbbrCollection = v4.DataConvertv5211.UnityToUnity.v5211toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                cldv40.Address.ProgramKeyCollection = v4.DataConvertv5211.UnityToUnity.v5211toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'UserAuth
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has authentication
            ' data. Otherwise it stays at the V40 object's default.
            cldv40.Authentication = New DataObjectV40.Device.CAuthentication

            ' Set School Bulk
            Dim bCheckSchoolBulk As Boolean = (_AppOption.BulkFunctionConvertUserSelect)

            ' Passing Nothing as the destination makes ConvertItem create the V40 setting itself.
            ' The bulk-convert option becomes its IsNeedTrack flag, which turns a "UserSelect"
            ' track type into "OnWithUserAuthentication" when True and into "None" when False.
            cldv40.Authentication.AuthSetting = v4.DataConvertv5211.UnityToUnity.v5211toV40.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bCheckSchoolBulk)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' Users are the one collection that also receives the application option.
                cldv40.Authentication.UserCollection = v4.DataConvertv5211.UnityToUnity.v5211toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                cldv40.Authentication.TrackCollection = v4.DataConvertv5211.UnityToUnity.v5211toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return cldv40
    End Function
End Class
End Namespace
