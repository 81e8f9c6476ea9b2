' Top-level entry points for converting V51 device objects to V53. DevicetoV53 copies the device
' identity fields into a new V53 device. DataDatatoV53 builds new V53 device data by calling the
' address converters (CAbbr, CGroupAbbr, CProgramKey) and the authentication converters
' (CAuthSetting, CUser, CTrack), and it skips each part that is missing in the source. The app
' option and monochrome flag are only passed on to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV53.Address

Namespace V51toV53

    Public Class CConvertDevice

        ''' <summary>
        ''' Builds a new V53 device holding only the firmware version, host and MAC address, model
        ''' name, system name and system object id taken from the source.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV51.CDevice) As DataObjectV53.CDevice
            ' Create New Device V53
            Dim oDeviceV53 As New DataObjectV53.CDevice
            ' *******************************************************
            ' Data CDevice
            oDeviceV53.FWVersion = _Device.FWVersion
            oDeviceV53.HostAddress = _Device.HostAddress
            oDeviceV53.MacAddress = _Device.MacAddress
            oDeviceV53.ModelName = _Device.ModelName
            oDeviceV53.SysName = _Device.SysName
            oDeviceV53.SysObjectId = _Device.SysObjectId
            ' Return Device V53
            Return oDeviceV53
        End Function

        Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            ' 画面データ情報の新規作成
            Dim oDeviceDataV53 As New DataObjectV53.Device.CDeviceData

            ' *******************************************************
            ' アドレス
            ' *******************************************************
            ' Address
            oDeviceDataV53.Address = New DataObjectV53.Device.CAddress

            ' The V53 Address object is created even when the source has none. In that case, or
            ' when one source collection is Nothing, that V53 collection keeps whatever the new
            ' CAddress holds by default.
            If _DeviceData.Address IsNot Nothing Then
                ' Abbr Collection
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Each address collection is converted separately, so a missing abbr list does
                    ' not stop the group or program-key lists from being converted.
                    oDeviceDataV53.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' GroupAbbr
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDeviceDataV53.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' ProgramKey
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDeviceDataV53.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' A V53 Authentication is created only when the source has one; otherwise this
                ' method never sets it.
                oDeviceDataV53.Authentication = New DataObjectV53.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem create a new setting. The source
                ' AuthSetting is not checked here, so it must not be Nothing.
                oDeviceDataV53.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' IsMonochrome and oAppOption are handed on so user records can be adjusted
                    ' during conversion.
                    oDeviceDataV53.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                ' TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceDataV53.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            ' *******************************************************
            ' 
            ' 正常終了
            ' 
            ' *******************************************************
            Return oDeviceDataV53
        End Function

    End Class

End Namespace
