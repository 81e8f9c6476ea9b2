' Builds V71 device objects from V41 ones. DevicetoV71 copies the identifying fields of a device.
' DataDatatoV71 assembles the device data by handing each address-book and user-authentication
' collection to its own converter, and it passes the application options only to the user
' conversion. Sections absent in the source are skipped, so their V71 counterparts keep whatever
' the new objects start with.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V4 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV71

    Public Class CConvertDevice
        Public Shared Function DevicetoV71(ByVal _Device As V41.CDevice) As V71.CDevice

            ' Copies firmware version, host and MAC address, model name, system name and system
            ' object ID; any other V71 device member keeps its default.
            Return New V71.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' The V71 Address container is created unconditionally, so callers always get a non-null
        ''' Address even when the V41 data has none. Authentication, by contrast, is only created
        ''' when the source has it.
        ''' </summary>
        Public Shared Function DataDatatoV71(ByVal _DeviceData As V41.Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V71.Device.CDeviceData
            Dim New_DeviceData = New V71.Device.CDeviceData

            '----------------------------------------------------
            '---************************************************
            '---*** アドレス設定の取得 ***********************
            '---************************************************
            '----------------------------------------------------
            New_DeviceData.Address = New V71.Device.CAddress

            ' Each of the three address collections is converted only when present; a missing one
            ' leaves the matching V71 collection at its initial value.
            If Not _DeviceData.Address Is Nothing Then
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++***************************************
                '+++*** アドレス帳関連　             ***
                '+++***************************************
                '+++* アドレス帳リスト　アドレス本体
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    New_DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++* アドレス帳リスト　アドレスグループ
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    New_DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If


                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++* アドレス帳リスト　プログラムキー
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    New_DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '----------------------------------------------------
            '---************************************************
            '---*** ユーザー認証設定の取得 *******************
            '---************************************************
            '----------------------------------------------------

            If Not _DeviceData.Authentication Is Nothing Then
                New_DeviceData.Authentication = New V71.Device.CAuthentication

                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++* 認証設定
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                New_DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++* ユーザーリスト
                '++++++++++++++++++++++++++++++++++++++++++++++++++++

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The application options travel only into the user conversion; the track
                    ' conversion below does not receive them.
                    New_DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If


                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++* トラックリスト
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    New_DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return New_DeviceData
        End Function

    End Class
End Namespace
