' Builds V6.13 device objects from V4.1 ones. DevicetoV613 copies identity fields into a new
' device. DataDatatoV613 assembles a new device-data object from two containers: an address
' container that is always present and an authentication container that exists only when the
' source has one. It hands each non-null collection to the matching converter under Address or
' UserAuth, and the app option reaches only the user converter.
Option Strict On


Namespace V41toV613

    ''' <summary>Class CConvertDevice.</summary>
    Public Class CConvertDevice

#Region "Convert V4.1 Object to V6.13 Object"

        ''' <summary>
        ''' Returns a new object on every call; only the six listed properties are carried over, and
        ''' everything else keeps the values the V6.13 constructor gives it.
        ''' </summary>
        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV41.CDevice) As DataObjectV613.CDevice

            Dim oDeviceV613 As DataObjectV613.CDevice
            oDeviceV613 = New DataObjectV613.CDevice

            With oDeviceV613

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return oDeviceV613

        End Function

        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV613.Device.CDeviceData

            ' The result's Address is created even when the V4.1 data has no address, so it is
            ' never Nothing afterwards. Any source collection that is Nothing leaves the matching
            ' property at whatever the new CAddress starts with.
            Dim oRetDeviceData As New DataObjectV613.Device.CDeviceData

            '-----------------------------------------------------------------------
            ' Address の値をコピー
            '-----------------------------------------------------------------------
            oRetDeviceData.Address = New DataObjectV613.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    'アドレス機能
                    oRetDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    'グループ機能
                    oRetDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    'プログラムキー機能
                    oRetDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '-----------------------------------------------------------------------
            ' ユーザー認証情報をコピー
            '-----------------------------------------------------------------------
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only inside this branch, otherwise the result keeps
                ' what the new CDeviceData holds. AuthSetting is then converted with Nothing as
                ' destination, so CAuthSetting.ConvertItem builds a fresh object; the source
                ' AuthSetting is read without a null check.
                oRetDeviceData.Authentication = New DataObjectV613.Device.CAuthentication

                ' Auth Setting
                oRetDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' User and track collections are replaced only when present in the source, and
                ' only the user conversion receives oAppOption.
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    oRetDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oRetDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return oRetDeviceData

        End Function


#End Region


    End Class

End Namespace
