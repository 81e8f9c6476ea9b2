' Builds V31 device objects from V72 ones. DeviceToV31 copies a device's identifying fields.
' DataDataToV31 assembles the V31 device data by passing the address book and authentication
' sections to the per-section converters in the Address and UserAuth namespaces. Sections or
' collections that are Nothing in the source are skipped, which leaves whatever a new V31 object
' holds.
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V72toV31
Public Class CConvertDevice

    ''' <summary>
    ''' device情報
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV31(ByVal _Device As V72.CDevice) As V31.CDevice
        ' Only these six identity fields are carried over; any other member keeps the value a new
        ' V31 CDevice starts with.
        With _Device
            Dim DeviceV31 As New V31.CDevice
            DeviceV31.FWVersion = .FWVersion
            DeviceV31.HostAddress = .HostAddress
            DeviceV31.MacAddress = .MacAddress
            DeviceV31.ModelName = .ModelName
            DeviceV31.SysName = .SysName
            DeviceV31.SysObjectId = .SysObjectId
            Return DeviceV31
        End With

    End Function


    ''' <summary>
    ''' デバイスデータ(.kdcファイル)をV31に変換
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <param name="_AppOption">アプリケーションオプション</param>
    ''' <returns>V31デバイスデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV31(ByVal _DeviceData As V72.Device.CDeviceData, ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As V31.Device.CDeviceData

        With _DeviceData
            Dim Data31 As New V31.Device.CDeviceData

            'Address
            Data31.Address = New V31.Device.CAddress
            ' The V31 address object is created even when the source has none, so the result
            ' always has an address object; each of the three collections is converted only when
            ' it is present in the source.
            If (Not .Address Is Nothing) Then
                'ChangeStart  MTB.A V3.1生成時に"エラー[0x1000]"となる
                If Not .Address.AbbrCollection Is Nothing Then
                    Data31.Address.AbbrCollection = Address.CAbbr.CreateCollection(.Address.AbbrCollection)
                End If
                If Not .Address.GroupAbbrCollection Is Nothing Then

                    Data31.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(.Address.GroupAbbrCollection)
                End If
                If Not .Address.ProgramKeyCollection Is Nothing Then

                    Data31.Address.ProgramKeyCollection = Address.CProgramKey.Convert(.Address.ProgramKeyCollection)
                End If
                'ChangeEnd  MTB.A V3.1生成時に"エラー[0x1000]"となる
            End If


            '認証
            If (Not .Authentication Is Nothing) Then
                ' Authentication is created only when the source has one; otherwise it stays as a
                ' new V31 CDeviceData leaves it.
                Data31.Authentication = New V31.Device.CAuthentication
                '-----------------------------------------------------------------------------------------------------------
                'AuthSetting
                '-----------------------------------------------------------------------------------------------------------
                Dim isNeedTrack As Boolean
                ' This option decides how a source track type of UserSelect is mapped: True gives
                ' OnWithUserAuthentication and False gives None (see CAuthSetting.ConvertItem).
                isNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so the converter builds a fresh V31 auth setting.
                Data31.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(.Authentication.AuthSetting, Nothing, isNeedTrack)

                'auth user

                If (Not .Authentication.UserCollection Is Nothing) Then
                    ' Unlike the track converter, the user converter also receives the application
                    ' options.
                    Data31.Authentication.UserCollection = UserAuth.CUser.CreateCollection(.Authentication.UserCollection, _AppOption)
                End If
                If (Not .Authentication.TrackCollection Is Nothing) Then
                    Data31.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(.Authentication.TrackCollection)
                End If
            End If

            Return Data31
        End With

    End Function

End Class
End Namespace
