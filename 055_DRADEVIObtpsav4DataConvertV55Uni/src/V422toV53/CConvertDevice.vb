' Converts V422 device records into V53 ones. DevicetoV53 copies the identifying fields of a
' device. DataDatatoV53 assembles the address book and user-authentication data by handing each
' part to the Address and UserAuth converters. Parts missing from the source are skipped rather
' than converted.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Address

Namespace V422toV53

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the six identification fields into a new V53 device; no other device data is
        ''' carried over by this method.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            Dim output As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            With output
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return output
        End Function

        Public Shared Function DataDatatoV53(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim output As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            'アドレス
            output.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress
            ' The output always gets an Address object, even when the source has none. Each of the
            ' three collections is converted only when it is present; otherwise the new CAddress
            ' keeps its own initial value.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    output.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    output.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    output.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'ユーザー認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one, so a source without it
                ' leaves output.Authentication unassigned. AuthSetting is then converted with no
                ' null check and with Nothing as dest, so ConvertItem builds a new object for it.
                output.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
                'AuthSetting
                output.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                'UserList
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The application option is passed only to the user conversion, and
                    ' IsMonochrome only to the track conversion below.
                    output.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                'TrackList
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    output.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return output
        End Function

    End Class


End Namespace
