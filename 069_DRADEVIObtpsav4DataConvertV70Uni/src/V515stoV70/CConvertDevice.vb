' Converts top-level V515s device objects into V70 ones. DevicetoV70 copies the device identity
' fields. DataDatatoV70 assembles the V70 device data by passing each non-Nothing address and
' authentication part to the matching converter class and assigning the result.
Namespace V515stoV70


    'クラス名：CConvertDevice
    '
    '機能：
    '   デバイス変換クラス
    Public Class CConvertDevice

#Region "Device"

        ''' <summary>
        ''' Deviceから版Device
        ''' </summary>
        Public Shared Function DevicetoV70(ByVal _Device As DataObjectV515s.CDevice) As DataObjectV70.CDevice

            ' Six identity fields are copied unchanged into a new V70 device, which the
            ' function-name assignment below returns.
            Dim objDevice As New DataObjectV70.CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            DevicetoV70 = objDevice

        End Function

#End Region

        Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV515s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV70.Device.CDeviceData

            Dim objDeviceData As New DataObjectV70.Device.CDeviceData

            ' アドレス帳
            objDeviceData.Address = New DataObjectV70.Device.CAddress()
            ' The V70 address container is created even when the source has none. Each of its
            ' three collections is converted only when the source collection exists; otherwise it
            ' keeps whatever a new CAddress starts with.
            If _DeviceData.Address IsNot Nothing Then
                ' 個別アドレス帳情報
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループアドレス帳
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラムキー
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '認証情報
            If _DeviceData.Authentication IsNot Nothing Then

                '認証・部門管理共通設定
                objDeviceData.Authentication = New DataObjectV70.Device.CAuthentication()

                ' Authentication is built only when the source has it; without it the result keeps
                ' the Authentication of a new CDeviceData. Passing Nothing as dest makes
                ' ConvertItem create a fresh CAuthSetting.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                '個別ユーザー情報
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The application options go only to the user conversion, and the monochrome
                    ' flag only to the card conversion.
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                '個別カード情報
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If


            End If


            DataDatatoV70 = objDeviceData

        End Function

    End Class

End Namespace
