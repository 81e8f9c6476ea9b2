' Builds V322 device objects from V66 ones. DeviceToV322 copies the device identity fields.
' DataDataToV322 assembles the device data by handing the address and user authentication parts to
' per-type converters, and the app option decides how the authentication settings map.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V66toV322
Public Class CConvertDevice

    ''' <summary>
    ''' device convert
    ''' </summary>
    Public Shared Function DeviceToV322(ByVal _Device As DataObjectV66.CDevice) As CDevice

        ' Only these six identity fields are set; every other member of the new CDevice keeps its
        ' constructed value.
        Dim objDevice As New CDevice

        With objDevice


            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

        End With

        Return objDevice
    End Function


    ''' <summary>
    ''' 扂椾僐儞僶乕僩
    ''' </summary>
    Public Shared Function DataDataToV322( _
        ByVal _DeviceData As DataObjectV66.Device.CDeviceData, _
        ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.CDeviceData

        Dim objDeviceData As New Device.CDeviceData

        With objDeviceData

            ' Address is always created, so the result carries an empty V322 address even when the
            ' source has none. Each collection inside is converted only when the source one
            ' exists.
            .Address = New Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                With .Address
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .AbbrCollection = UnityToUnity.V66toV322.Address.CAbbr.CreateCollection _
                        (_DeviceData.Address.AbbrCollection)
                    End If

                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .GroupAbbrCollection = UnityToUnity.V66toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .ProgramKeyCollection = UnityToUnity.V66toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End With
            End If

            ' Authentication is built only when the source has one; otherwise that member of the
            ' result is left as constructed.
            If _DeviceData.Authentication IsNot Nothing Then
                .Authentication = New Device.CAuthentication
                ' AuthSetting is read without a null check, so it must exist whenever
                ' Authentication does. Passing Nothing as dest makes the converter create a new
                ' object. BulkFunctionConvertUserSelect becomes its IsNeedTrack flag, which
                ' decides whether a "UserSelect" track type turns into "OnWithUserAuthentication"
                ' or "None".
                .Authentication.AuthSetting = UnityToUnity.V66toV322.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .Authentication.UserCollection = UnityToUnity.V66toV322.UserAuth.CUser.CreateCollection _
                    (_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = UnityToUnity.V66toV322.UserAuth.CTrack.CreateCollection _
                    (_DeviceData.Authentication.TrackCollection)
                End If
            End If

        End With
        Return objDeviceData
    End Function

End Class
End Namespace
