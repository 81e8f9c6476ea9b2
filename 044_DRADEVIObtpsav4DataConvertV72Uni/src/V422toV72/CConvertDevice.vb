' Builds V72 device objects from V422 ones. DevicetoV72 copies the identifying fields into a new
' V72 device. DataDatatoV72 creates new V72 device data and always attaches an Address object to
' it. It converts the address collections and the authentication only when the source holds them,
' delegating to the Address and UserAuth converters.
Namespace V422toV72
    Public Class CConvertDevice

#Region "Device"
        Public Shared Function DevicetoV72(ByVal _Device As v4.DataObjectV422.CDevice) As v4.DataObjectV72.CDevice

            ' The result is always a new object, so the source device is only read.
            Dim tmp As New v4.DataObjectV72.CDevice

            With tmp
                .FWVersion = _Device.FWVersion
                '$$002  Ver3.0 2013.02.01 Req-1719 KMDevice追加に伴う変更 Start
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                '$$002  Ver3.0 2013.02.01 Req-1719 KMDevice追加に伴う変更 End
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return tmp

        End Function
#End Region

#Region "DeviceData"
        Public Shared Function DataDatatoV72(ByVal _DeviceData As v4.DataObjectV422.Device.CDeviceData, _
                                   oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                   ByVal IsMonochrome As Boolean _
                                                                ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            Dim tmp As New v4.DataObjectV72.Device.CDeviceData

            ' Address is created before the source is checked, so the result always has an
            ' Address, even when the source's address is Nothing; Authentication, by contrast,
            ' stays unset when the source has none.
            tmp.Address = New v4.DataObjectV72.Device.CAddress

            If (_DeviceData.Address IsNot Nothing) Then


                ' Each collection is converted only when present, so a missing source collection
                ' leaves the V72 property at whatever the new CAddress holds.
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    tmp.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    tmp.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    tmp.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If (_DeviceData.Authentication IsNot Nothing) Then

                tmp.Authentication = New v4.DataObjectV72.Device.CAuthentication
                With tmp.Authentication
                    ' Nothing is passed so ConvertItem creates the AuthSetting; the source
                    ' AuthSetting is used without a Nothing check here.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        ' oAppOption reaches only the user conversion and IsMonochrome only the
                        ' track conversion; neither affects the other parts of the result.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If

                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With
            End If

            Return tmp
        End Function
#End Region
    End Class
End Namespace
