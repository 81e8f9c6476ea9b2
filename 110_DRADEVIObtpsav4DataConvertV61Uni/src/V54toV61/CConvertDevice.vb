' Converts a V54 device and its device data into fresh V61 objects, and calls the per-area
' converters. DeviceToV61 copies the device's identifying fields. DataDataToV61 builds the address
' book through the Address converters and the authentication settings through the UserAuth
' converters, passing the application options and the monochrome flag down to them. Source parts
' that are Nothing are skipped, so the V61 defaults stay in place.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V54toV61.Address
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V54toV61
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are copied, and every other V61 property keeps its
        ''' default. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV61(ByVal _Device As V54.CDevice) As V61.CDevice

            Dim NewDevice As New V61.CDevice

            NewDevice.FWVersion = _Device.FWVersion
            NewDevice.HostAddress = _Device.HostAddress
            NewDevice.MacAddress = _Device.MacAddress
            NewDevice.ModelName = _Device.ModelName
            NewDevice.SysName = _Device.SysName
            NewDevice.SysObjectId = _Device.SysObjectId

            Return NewDevice

        End Function

        Public Shared Function DataDataToV61(ByVal _DeviceData As V54.Device.CDeviceData, _
                                             ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As V61.Device.CDeviceData

            Dim NewDeviceData As New v4.DataObjectV61.Device.CDeviceData

            'アドレス帳
            NewDeviceData.Address = New v4.DataObjectV61.Device.CAddress
            ' The V61 address book is created before this check, so the result always has an
            ' Address even when the source has none. Each collection is replaced only when its
            ' source collection exists.
            If _DeviceData.Address IsNot Nothing Then

                With _DeviceData.Address

                    If .AbbrCollection IsNot Nothing Then
                        NewDeviceData.Address.AbbrCollection = _
                        CAbbr.CreateCollection(.AbbrCollection)
                    End If

                    If .GroupAbbrCollection IsNot Nothing Then
                        NewDeviceData.Address.GroupAbbrCollection = _
                        Address.CGroupAbbr.Convert(.GroupAbbrCollection)
                    End If

                    If .ProgramKeyCollection IsNot Nothing Then
                        NewDeviceData.Address.ProgramKeyCollection = _
                        Address.CProgramKey.Convert(.ProgramKeyCollection)
                    End If

                End With

            End If

            '認証・部門管理
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has it. Otherwise the result
                ' keeps whatever a new CDeviceData holds.
                NewDeviceData.Authentication = New V61.Device.CAuthentication

                With _DeviceData.Authentication

                    ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, which turns a
                    ' "UserSelect" track type into "OnWithUserAuthentication" when True and "None"
                    ' when False. _AppOption must not be Nothing here.
                    Dim Convert As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    '認証・部門管理-基本設定
                    NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(.AuthSetting, Nothing, Convert)
                    '認証・部門管理-ユーザ設定
                    If .UserCollection IsNot Nothing Then
                        ' Users receive the whole option object and the monochrome flag, while
                        ' tracks receive only the monochrome flag.
                        NewDeviceData.Authentication.UserCollection = _
                            UserAuth.CUser.CreateCollection(.UserCollection, _AppOption, IsMonochrome)
                    End If
                    '認証・部門管理-トラック設定
                    If .TrackCollection IsNot Nothing Then
                        NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(.TrackCollection, IsMonochrome)
                    End If

                End With

            End If

            'Return
            Return NewDeviceData

        End Function

    End Class
End Namespace
