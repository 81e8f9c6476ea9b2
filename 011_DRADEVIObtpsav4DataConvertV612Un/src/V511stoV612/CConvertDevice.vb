' Converts device records from the V511s data model to the V612 one. DevicetoV612 copies the
' identifying fields into a new device object. DataDatatoV612 builds new device data and carries
' over only the address book and authentication parts, handing each collection to the converter
' classes under V511stoV612.
Namespace V511stoV612
    Public Class CConvertDevice
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV612.CDevice

            ' Only these six identity fields are copied, and every other member of the new object
            ' keeps its constructor default.
            Dim _newV30 As DataObjectV612.CDevice = New DataObjectV612.CDevice()
            _newV30.FWVersion = _Device.FWVersion
            _newV30.HostAddress = _Device.HostAddress
            _newV30.MacAddress = _Device.MacAddress
            _newV30.ModelName = _Device.ModelName
            _newV30.SysName = _Device.SysName
            _newV30.SysObjectId = _Device.SysObjectId

            Return _newV30
        End Function

        ''' <summary>
        ''' 装置データコンバート
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            Dim newDeviceDate As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData

            '2017.3.16 add s---
            '装置データのV61形式とバージョンの引継ぎを行う
            newDeviceDate.Address = New DataObjectV612.Device.CAddress()
            ' Address was created just above even when the source has none, so the result never
            ' has a Nothing Address. Each collection below is converted only when the source has
            ' it; otherwise the new CAddress keeps its default.
            If Nothing IsNot _DeviceData.Address Then
                ' アドレス帳データ
                If Nothing IsNot _DeviceData.Address.AbbrCollection Then
                    newDeviceDate.Address.AbbrCollection = V511stoV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection) '引き継ぎ
                End If
                If Nothing IsNot _DeviceData.Address.GroupAbbrCollection Then
                    newDeviceDate.Address.GroupAbbrCollection = V511stoV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection) '引き継ぎ
                End If
                If Nothing IsNot _DeviceData.Address.ProgramKeyCollection Then
                    newDeviceDate.Address.ProgramKeyCollection = V511stoV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection) '引き継ぎ
                End If
            End If
            ' ユーザーデータ
            If Nothing IsNot _DeviceData.Authentication Then
                ' Authentication is created only when the source has one; otherwise the result
                ' keeps whatever its constructor set.
                newDeviceDate.Authentication = New DataObjectV612.Device.CAuthentication()
                ' AuthSetting is converted without a Nothing check and with a Nothing target.
                ' ConvertItem therefore creates a new setting, and a missing source AuthSetting
                ' would fail inside it.
                newDeviceDate.Authentication.AuthSetting = V511stoV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing) '引き継ぎ
                If Nothing IsNot _DeviceData.Authentication.UserCollection Then
                    ' oAppOption is used only by the user conversion, and IsMonochrome only by the
                    ' track conversion below.
                    newDeviceDate.Authentication.UserCollection = V511stoV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption) '引き継ぎ
                End If
                If Nothing IsNot _DeviceData.Authentication.TrackCollection Then
                    newDeviceDate.Authentication.TrackCollection = V511stoV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome) '引き継ぎ
                End If

            End If
            '2017.3.16 add e---

            Return newDeviceDate
        End Function

    End Class

End Namespace
