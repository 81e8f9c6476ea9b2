' Builds V55 device objects from their V72 equivalents. DeviceToV55 copies the device identity.
' DataDataToV55 assembles the device data by delegating each address and authentication part to
' its per-type converter. It passes the application options along so those converters can apply
' the user's bulk-conversion choices, and hands the monochrome flag to the track conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V72toV55
    ''' <summary>
    ''' V72の各オブジェクトをV55へコピーする
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "変換"
        ''' <summary>
        ''' 本体情報（CDevice）の変換
        ''' </summary>
        ''' <param name="_Device">V72のデバイス</param>
        ''' <returns>V55のデバイス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV55(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            ' Always returns a new V55 device that holds only these six identity fields; nothing
            ' else from the V72 device is carried over.
            Dim Temp As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice = New v4.DataObjectV55.CDevice()
            Temp.FWVersion = _Device.FWVersion
            Temp.HostAddress = _Device.HostAddress
            Temp.MacAddress = _Device.MacAddress
            Temp.ModelName = _Device.ModelName
            Temp.SysName = _Device.SysName
            Temp.SysObjectId = _Device.SysObjectId

            Return Temp
        End Function

        ''' <summary>
        ''' デバイス情報（DeviceData）の変換
        ''' </summary>
        ''' <param name="_DeviceData">V72のデバイス情報</param>
        ''' <returns>V55のデバイス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV55(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData
            Dim Temp As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData = New v4.DataObjectV55.Device.CDeviceData()
            ' The address container is created even when the V72 data has no address, so the
            ' result always has one. Each of its three collections is converted only when present
            ' in the source and is otherwise left as the new CAddress holds it.
            Temp.Address = New v4.DataObjectV55.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    Temp.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    Temp.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    Temp.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Without V72 authentication data, the V55 Authentication is left as the new
            ' CDeviceData holds it.
            If _DeviceData.Authentication IsNot Nothing Then
                Temp.Authentication = New v4.DataObjectV55.Device.CAuthentication()
                ' This option decides how a V72 track type of UserSelect is resolved inside
                ' CAuthSetting.ConvertItem. Passing Nothing as dest there makes it build a fresh
                ' setting, and AuthSetting is read without a Nothing check.
                Dim TrackNeed As Boolean = _AppOption.BulkFunctionConvertUserSelect
                Temp.Authentication.AuthSetting = v4.DataConvertV72.UnityToUnity.V72toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, TrackNeed)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    Temp.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only here, together with the application options, for
                    ' the track collection conversion.
                    Temp.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return Temp
        End Function

#End Region

    End Class

End Namespace
