' Converts device-level V72 data objects to their V66 counterparts. DevicetoV66 copies the
' device's identity fields. DataDatatoV66 builds a new device-data tree: it delegates the address
' books to the Address converters and authentication to CAuthSetting, CUser and CTrack. Along the
' way it passes the application options and the monochrome flag down to the user and track
' converters.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V72toV66


    ''' <summary>
    ''' “dŽqŠíŒ_ƒoƒ`ƒf[ƒ^ƒR[ƒh‚ÌŒÄ‚Ño‚µ
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Always returns a new object holding only these six identity fields; nothing else from
        ''' the V72 device is carried over.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV72.CDevice) As DataObjectV66.CDevice

            Dim dest As New DataObjectV66.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest

        End Function


        ''' <summary>
        ''' ƒpƒuƒŠƒbƒN‚Ö’èŒ`‚³‚ê‚Ä‚¢‚éDataObjectV66.Device.CDeviceData –ˆ‚Ì‚‚˜b“I—ªŒ¾
        ''' </summary>
        ''' <param name="_DeviceData">“dŽqŠíŒ_ƒAƒhƒŒƒXƒf[ƒ^</param>
        ''' <param name="_AppOption">ƒAƒvƒŠƒP[ƒVƒ‡ƒ“ƒIƒvƒVƒ‡ƒ“ƒf[ƒ^</param>
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData

            Dim destDeviceData As New DataObjectV66.Device.CDeviceData()

            ' The Address container is created even when the source has none, so the result always
            ' has a non-null Address. Each of its three collections is converted only when the
            ' matching source collection exists.
            destDeviceData.Address = New DataObjectV66.Device.CAddress()
            If False = IsNothing(_DeviceData.Address) Then
                If False = IsNothing(_DeviceData.Address.AbbrCollection) Then
                    destDeviceData.Address.AbbrCollection = V72toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If False = IsNothing(_DeviceData.Address.GroupAbbrCollection) Then
                    destDeviceData.Address.GroupAbbrCollection = V72toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If False = IsNothing(_DeviceData.Address.ProgramKeyCollection) Then
                    destDeviceData.Address.ProgramKeyCollection = V72toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is created only when the source has it. In that case _AppOption and
            ' _DeviceData.Authentication.AuthSetting must be non-null, since both are read without
            ' a check.
            If IsNothing(_DeviceData.Authentication) = False Then

                destDeviceData.Authentication = New DataObjectV66.Device.CAuthentication()

                ' BulkFunctionConvertUserSelect becomes ConvertItem's IsNeedTrack argument. With
                ' True, a V72 track type of "UserSelect" becomes "OnWithUserAuthentication"; with
                ' False, it becomes "None".
                Dim tGrayScaleTypeIsDisable5 As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest, so ConvertItem builds a fresh V66 auth setting, and
                ' its return value is what gets stored.
                destDeviceData.Authentication.AuthSetting = V72toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                                                                         Nothing, tGrayScaleTypeIsDisable5)

                If False = IsNothing(_DeviceData.Authentication.UserCollection) Then
                    destDeviceData.Authentication.UserCollection = V72toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If False = IsNothing(_DeviceData.Authentication.TrackCollection) Then
                    ' IsMonochrome is used only here, passed on to the track conversion.
                    destDeviceData.Authentication.TrackCollection = V72toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, _
                                                                                                           IsMonochrome)
                End If
            End If

            Return destDeviceData
        End Function

    End Class

End Namespace
