' Converts a V345 device record and its device data into the V51 model. DeviceTov51 copies the
' identity fields. DataDataTov51 builds the address and authentication sections by handing each
' non-null V345 collection to the matching converter from the imported Address and UserAuth
' namespaces. It also passes the application options through to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V345tov51.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V345tov51.UserAuth

Namespace V345tov51
Public Class CConvertDevice

    ''' <summary>
    ''' Always returns a new V51 device carrying the six identity fields; _Device must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function DeviceTov51(ByVal _Device As DataObjectV345.CDevice) As DataObjectV51.CDevice
        Dim o51Device As New DataObjectV51.CDevice
        With o51Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
            DeviceTov51 = o51Device
        End With
    End Function

    Public Shared Function DataDataTov51(ByVal _DeviceData As DataObjectV345.Device.CDeviceData _
                                       , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       ) As DataObjectV51.Device.CDeviceData

        Dim o51DeviceData As New DataObjectV51.Device.CDeviceData
        With _DeviceData
            '< 51IP Address > -------------------------------------
            o51DeviceData.Address = New DataObjectV51.Device.CAddress()

            ' The V51 Address is created even when the source has none, so the result never has a
            ' Nothing Address. A source collection that is Nothing leaves the matching V51
            ' collection at whatever a new CAddress holds.
            If (Not (_DeviceData.Address Is Nothing)) Then
                If (Not (_DeviceData.Address.AbbrCollection Is Nothing)) Then
                    o51DeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (Not (_DeviceData.Address.GroupAbbrCollection Is Nothing)) Then
                    o51DeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (Not (_DeviceData.Address.ProgramKeyCollection Is Nothing)) Then
                    o51DeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '<Authentication> -------------------------------------
            If (Not (_DeviceData.Authentication Is Nothing)) Then
                ' Authentication is created only when the source has one; otherwise the result
                ' keeps whatever a new CDeviceData gives it.
                o51DeviceData.Authentication = New DataObjectV51.Device.CAuthentication

                ' Passing Nothing makes CAuthSetting.ConvertItem create a fresh V51 setting. The
                ' source AuthSetting itself is not null-checked, so it must be present whenever
                ' Authentication is.
                Dim dummy As DataObjectV51.Device.UserAuth.CAuthSetting = Nothing
                o51DeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, dummy)

                '<UserCollection> -------------------------------------
                If (Not (_DeviceData.Authentication.UserCollection Is Nothing)) Then
                    ' Only the user conversion receives _AppOption.
                    o51DeviceData.Authentication.UserCollection = _
                        CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                '<TrackCollection> -------------------------------------
                If (Not (_DeviceData.Authentication.TrackCollection Is Nothing)) Then
                    o51DeviceData.Authentication.TrackCollection = _
                        CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            DataDataTov51 = o51DeviceData

        End With
    End Function
End Class
End Namespace
