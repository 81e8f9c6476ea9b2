Namespace V41tov5211

    ''' <summary>
    ''' 機器情報データを変換するクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' v4.1機器情報オブジェクトをv5.2.1.1へ変換
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        Public Shared Function Devicetov5211(ByVal _Device As DataObjectV41.CDevice) As DataObjectV5211.CDevice

            ' Only six identity fields are copied below; every other property of the new device
            ' keeps its value from construction.
            Dim returnDevice As New DataObjectV5211.CDevice

            returnDevice.FWVersion = _Device.FWVersion
            returnDevice.HostAddress = _Device.HostAddress
            returnDevice.MacAddress = _Device.MacAddress
            returnDevice.ModelName = _Device.ModelName
            returnDevice.SysName = _Device.SysName
            returnDevice.SysObjectId = _Device.SysObjectId

            Return returnDevice

        End Function

        ''' <summary>
        ''' v4.1機器情報データをv5.2.1.1へ変換
        ''' </summary>
        ''' <param name="oAppOption">App.Config情報</param>
        Public Shared Function DataDatatov5211(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV5211.Device.CDeviceData

            ' The result is always a new object, so the source data is never modified.
            Dim returnDeviceData As New DataObjectV5211.Device.CDeviceData


            ' Address is created even when the source has none, so the result always has a
            ' non-null Address, unlike Authentication.
            returnDeviceData.Address = New DataObjectV5211.Device.CAddress
            ' Each address sub-collection is converted only when the source has it; a missing one
            ' leaves the new CAddress property as constructed.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    returnDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    returnDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    returnDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is created only when the source has it; otherwise the result's
            ' Authentication stays unset.
            If Not _DeviceData.Authentication Is Nothing Then
                returnDeviceData.Authentication = New DataObjectV5211.Device.CAuthentication
                ' Nothing is passed as dest, so ConvertItem allocates a fresh setting and returns
                ' it.
                returnDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only here, for converting users; no other conversion in
                    ' this class receives it.
                    returnDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                ' Track records are converted only when present, like the user collection above.
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    returnDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return returnDeviceData

        End Function


    End Class

End Namespace
