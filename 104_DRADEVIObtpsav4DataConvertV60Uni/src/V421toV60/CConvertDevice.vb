' Builds V60 device objects from their V421 counterparts. DevicetoV60 copies the device identity
' fields into a new object. DataDatatoV60 creates new V60 device data but converts only the
' address-book and authentication parts. It hands each collection to the converters in the Address
' and UserAuth namespaces and skips any part that is Nothing in the source. The application option
' and the monochrome flag are not used here but are passed through to the user and track
' converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V421toV60
    Public Class CConvertDevice

        ''' <summary>
        ''' タスク上の機器データをV60オブジェクトに変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>V60デバイス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DevicetoV60(ByVal _Device As DataObjectV421.CDevice) As DataObjectV60.CDevice

            ' A new V60 device is always returned; only the six identity fields below are copied
            ' from the source.
            Dim retV60Device As New DataObjectV60.CDevice

            retV60Device.FWVersion = _Device.FWVersion
            retV60Device.HostAddress = _Device.HostAddress
            retV60Device.MacAddress = _Device.MacAddress
            retV60Device.ModelName = _Device.ModelName
            retV60Device.SysName = _Device.SysName
            retV60Device.SysObjectId = _Device.SysObjectId

            Return retV60Device

        End Function

        ''' <summary>
        ''' V60データオブジェクトを変換	
        ''' </summary>
        ''' <param name="_DeviceData">機器データ</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">機種がモノクロならTrue</param>
        ''' <returns>CDeviceData</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDatatoV60(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData

            Dim retV60DeviceData As New DataObjectV60.Device.CDeviceData

            ' Address is created even when the source has no address data, so the result's Address
            ' is never Nothing. Authentication, by contrast, is set only when the source has one.
            retV60DeviceData.Address = New DataObjectV60.Device.CAddress


            If _DeviceData.Address IsNot Nothing Then
                ' Commmon/Permanentのアドレス帳から
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Each collection is converted only when the source holds it; otherwise the
                    ' V60 collection keeps whatever a new CAddress starts with.
                    retV60DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retV60DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retV60DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                retV60DeviceData.Authentication = New DataObjectV60.Device.CAuthentication

                ' 認証設定
                retV60DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ' ユーザー
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    ' oAppOption is only forwarded here, to the user converter.
                    retV60DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                ' トラック
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then

                    ' IsMonochrome is only forwarded here, to the track converter.
                    retV60DeviceData.Authentication.TrackCollection = _
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return retV60DeviceData

        End Function


    End Class
End Namespace
