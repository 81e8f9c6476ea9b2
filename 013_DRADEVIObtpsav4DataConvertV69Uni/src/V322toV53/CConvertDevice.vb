' Builds V53 device objects from their V322 counterparts. DevicetoV53 copies the device's
' identifying fields one by one. DataDatatoV53 assembles the device data by handing the address
' and authentication parts to the per-part converters (address abbreviations, authentication
' settings, users and tracks). It places their results into a fresh V53 object. The application
' option and the monochrome flag are only passed through to the user and track converters. Neither
' function accepts a Nothing source.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine


Namespace V322toV53

    '''<summary>
    '''Deviceオブジェクト変換
    '''</summary>
    '''<remarks></remarks>
    Public Class CConvertDevice

        '-------------------------------------------------------
        '''<summary>
        '''DeviceクラスのV53への変換
        '''</summary>
        '''<param name="_Device">変換元のオブジェクト</param>
        '''<returns>変換先のオブジェクト</returns>
        '''<remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice

            ' The result is always a new object and the source is only read; a Nothing source
            ' fails on the first property read.
            Dim ret As New DataObjectV53.CDevice

            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId

            Return ret

        End Function

        '-------------------------------------------------------
        '''<summary>
        '''DeviceオブジェクトのデータをV53に変換
        '''</summary>
        '''<param name="source">変換元のオブジェクト</param>
        '''<param name="oAppOption"></param>
        '''<param name="IsMonochrome">機種がモノクロか否か, trueの場合：モノクロ</param>
        '''<returns>変換先のオブジェクト</returns>
        '''<remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim ret As New DataObjectV53.Device.CDeviceData

            ' Address is created unconditionally, so the result always has an Address even when
            ' the source has none; only the abbreviation collection depends on the source.
            ret.Address = New DataObjectV53.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    ret.Address.AbbrCollection =
                        Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Unlike Address, Authentication is only assigned when the source carries one.
            If source.Authentication IsNot Nothing Then
                ret.Authentication = New DataObjectV53.Device.CAuthentication
                ' Passing Nothing as the ByRef target makes ConvertItem create a new V53 settings
                ' object and return it. The source AuthSetting must not be Nothing, because
                ' ConvertItem reads its sub-objects directly.
                ret.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ret.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    ret.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return ret

        End Function

    End Class

End Namespace
