' Builds V55 device objects from V401 ones. DevicetoV55 copies the identifying fields of a device.
' DataDatatoV55 converts the address-book and authentication data by passing each part to the
' matching UnityToUnity.V401toV55 converter. Source collections that are Nothing are skipped, so
' those V55 members are left unset.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V401toV55.Address
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V401toV55
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity fields below are copied; every other V55 device member keeps its
        ''' constructor default.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As V401.CDevice) As V55.CDevice

            '登録に必要な最低限のデータを設定
            Dim objV55Device As New V55.CDevice()

            objV55Device.FWVersion = _Device.FWVersion
            objV55Device.HostAddress = _Device.HostAddress
            objV55Device.MacAddress = _Device.MacAddress
            objV55Device.ModelName = _Device.ModelName
            objV55Device.SysName = _Device.SysName
            objV55Device.SysObjectId = _Device.SysObjectId

            Return objV55Device
        End Function

        Public Shared Function DataDatatoV55(ByVal _DeviceData As V401.Device.CDeviceData _
                         , ByVal _AppOption As AppOption.CAppOption _
                               ) As V55.Device.CDeviceData

            Dim objV55DeviceData As New V55.Device.CDeviceData()

            ''アドレス
            objV55DeviceData.Address = New V55.Device.CAddress()
            ' The V55 address container has already been created even when the source has no
            ' address, so the result always has a non-Nothing Address; each of its collections is
            ' filled only when the matching source collection exists.
            If _DeviceData.Address IsNot Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objV55DeviceData.Address.AbbrCollection = UnityToUnity.V401toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objV55DeviceData.Address.GroupAbbrCollection = UnityToUnity.V401toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objV55DeviceData.Address.ProgramKeyCollection = UnityToUnity.V401toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証系
            If _DeviceData.Authentication IsNot Nothing Then
                objV55DeviceData.Authentication = New V55.Device.CAuthentication()
                With objV55DeviceData.Authentication
                    ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new V55
                    ' setting, which is used through the return value; the source AuthSetting is
                    ' not checked and must be non-Nothing.
                    .AuthSetting = UnityToUnity.V401toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' _AppOption is forwarded only to the user conversion and is not passed to
                        ' any other converter here.
                        .UserCollection = UnityToUnity.V401toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UnityToUnity.V401toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If

            Return objV55DeviceData
        End Function

    End Class
End Namespace
