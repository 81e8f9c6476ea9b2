' Top-level V65-to-V611 conversion for a device and its data. DevicetoV611 makes a new V611 device
' that holds only the six identifying fields of the given one. DataDatatoV611 builds a new V611
' data object. It converts the address book and authentication parts through the Address and
' UserAuth converters, passing the application option and the monochrome flag down to them.
Imports DRADEVIO.bt.psa.v2.Plugin
Namespace V65toV611
    Public Class CConvertDevice
        ''' <summary>
        ''' DeviceのV611に変換する
        ''' </summary>
        ''' <param name="_Device">デバイス情報</param>
        ''' <returns>変換後のデバイス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV611(ByVal _Device As DataObjectV611.CDevice) As DataObjectV611.CDevice
            ' Only these six fields are carried over; every other property of the result keeps
            ' whatever the new object starts with.
            Dim reVal As New DataObjectV611.CDevice
            reVal.FWVersion = _Device.FWVersion
            reVal.HostAddress = _Device.HostAddress
            reVal.MacAddress = _Device.MacAddress
            reVal.ModelName = _Device.ModelName
            reVal.SysName = _Device.SysName
            reVal.SysObjectId = _Device.SysObjectId
            Return reVal
        End Function

        ''' <summary>
        ''' _DeviceData(V65) to V611
        ''' </summary>
        ''' <param name="_DeviceData">V65のデーター</param>
        ''' <param name="_AppOption">アプリケーション設定</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV65.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
            Dim reVal As New DataObjectV611.Device.CDeviceData
            ' Address is created even when the source has none, so the result always has an
            ' Address object; each of its three collections is set only when the matching source
            ' collection exists.
            reVal.Address = New DataObjectV611.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    reVal.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    reVal.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    reVal.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is assigned only when the source has it, and its collections likewise
            ' only when present.
            If Not _DeviceData.Authentication Is Nothing Then
                reVal.Authentication = New DataObjectV611.Device.CAuthentication
                ' This option decides how a source TrackType of UserSelect is mapped in
                ' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication, False gives None.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem build a fresh AuthSetting; the source
                ' AuthSetting must not be Nothing.
                reVal.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' IsMonochrome is forwarded to both the user and the track collection
                    ' converters.
                    reVal.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    reVal.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return reVal
        End Function

    End Class

End Namespace
