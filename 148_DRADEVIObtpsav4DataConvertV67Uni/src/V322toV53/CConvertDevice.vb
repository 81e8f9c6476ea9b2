' Converts a V3.22 device and its device data into the V5.3 object model. DevicetoV53 copies the
' device's identity fields onto a new object. DataDatatoV53 builds the address and authentication
' sections, handing each collection to the matching converter in the Address and UserAuth
' namespaces. It also passes along the application option and the monochrome flag that those
' converters need.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Cercurity
Imports NewCDevice = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports NewCAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports NewCCircurity = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Cercurity
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V322toV53.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V322toV53.Cercurity
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports System.Console
Imports System.Security.Permissions
Imports System.Security.AccessControl


Namespace V322toV53

    ''' <summary>
    '''　デバイスデータを変換クラス
    ''' </summary>
    ''' <remarks>デバイスデータを変換する機能を提供する</remarks>
    Public Class CConvertDevice

        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice


            ' Only these six identity fields are carried over to the new device object.
            Dim mDevice As New DataObjectV53.CDevice
            With mDevice

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId


            End With

            Return mDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, _
                                             ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim dest As New DataObjectV53.Device.CDeviceData

            ' The address section is always created, so callers get a non-null Address even when
            ' the source has none. In that case it simply has no converted abbreviation
            ' collection.
            dest.Address = New DataObjectV53.Device.CAddress

            If source.Address IsNot Nothing Then

                '2011/05/26 ADDによるNULL参照例外対応 START

                ''[Address Book関連]
                If source.Address.AbbrCollection IsNot Nothing Then
                    ' Nested collections are converted only when present on the source; otherwise
                    ' the destination keeps whatever its constructor set.
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                '2011/05/26 ADDによるNULL参照例外対応 END

            End If


            '[Authentication関連]
            If source.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication stays Nothing on the result when the source has
                ' none.
                dest.Authentication = New DataObjectV53.Device.CAuthentication

                ' Passing Nothing makes ConvertItem create a new V5.3 setting object.
                ' source.Authentication.AuthSetting is read without a check, so it must be
                ' present.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                '2011/05/26 ADDによるNULL参照例外対応 START

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' Users need the application option and tracks need the monochrome flag; each
                    ' converter receives only its own extra argument.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If

                '2011/05/26 ADDによるNULL参照例外対応 END

            End If

            Return dest
        End Function

    End Class


End Namespace
