' Builds V322 device objects from V71 ones. DeviceToV322 copies the identifying fields of a
' device. DataDataToV322 assembles device data by handing the address and authentication sections
' to their per-section converters, skipping any source collection that is Nothing. The application
' option supplies user choices: its bulk-function setting decides how a user-select track type is
' resolved, and the whole option is passed on to the user collection converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV322
Public Class CConvertDevice
#Region "Device -> DataObject Device(V322)"

    Public Shared Function DeviceToV322(ByVal _Device As DataObjectV71.CDevice) As DataObjectV322.CDevice
        Dim retDevice As New DataObjectV322.CDevice

        With retDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return retDevice
    End Function

    Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV71.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV322.Device.CDeviceData
        Dim retDataData As New DataObjectV322.Device.CDeviceData()
        Dim bNeedTrack As Boolean

        'Address
        retDataData.Address = New DataObjectV322.Device.CAddress

        ' The V322 Address object is always created, even when the source has no address; its
        ' collections are filled only when the matching source collection exists.
        If (_DeviceData.Address IsNot Nothing) Then
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                retDataData.Address.AbbrCollection = DataConvertV71.UnityToUnity.V71toV322.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                retDataData.Address.GroupAbbrCollection = DataConvertV71.UnityToUnity.V71toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                retDataData.Address.ProgramKeyCollection = DataConvertV71.UnityToUnity.V71toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If (_DeviceData.Authentication IsNot Nothing) Then
            ' Authentication is created only when the source has one; otherwise the result keeps
            ' whatever the new CDeviceData holds there.
            retDataData.Authentication = New DataObjectV322.Device.CAuthentication()
            ' This flag becomes IsNeedTrack in CAuthSetting.ConvertItem: True turns a "UserSelect"
            ' track type into "OnWithUserAuthentication", and False turns it into "None".
            bNeedTrack = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as the destination, so ConvertItem creates a new CAuthSetting, and
            ' the returned object is stored.
            retDataData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V71toV322.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)

            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                retDataData.Authentication.UserCollection = DataConvertV71.UnityToUnity.V71toV322.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                retDataData.Authentication.TrackCollection = DataConvertV71.UnityToUnity.V71toV322.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return retDataData
    End Function

#End Region
End Class
End Namespace
