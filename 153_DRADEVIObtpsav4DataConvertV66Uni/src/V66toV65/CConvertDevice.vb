' Builds V65 device objects from V66 ones. DevicetoV65 copies the device's identification fields.
' DataDatatoV65 converts the address book and authentication data by handing each part to the
' matching converter in the Address and UserAuth namespaces, passing along the app options and the
' monochrome flag where a converter takes them.
Namespace V66toV65
    Public Class CConvertDevice
        Public Shared Function DevicetoV65(ByVal _Device As DataObjectV66.CDevice) As DataObjectV65.CDevice

            ' 作成
            Dim oDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice

            ' Only these six fields are carried over; any other member of the new V65 device keeps
            ' whatever value its constructor gives it.
            oDeviceData.FWVersion = _Device.FWVersion
            oDeviceData.HostAddress = _Device.HostAddress
            oDeviceData.MacAddress = _Device.MacAddress
            oDeviceData.ModelName = _Device.ModelName
            oDeviceData.SysName = _Device.SysName
            oDeviceData.SysObjectId = _Device.SysObjectId

            Return oDeviceData

        End Function


        ''' <summary>
        ''' V66のCDeviceDataをV65のCDeviceDataに変換する
        ''' </summary>
        ''' <param name="_DeviceData">V66のCDeviceData</param>
        ''' <param name="_AppOption">AppOption</param>
        ''' <returns>V65のCDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV65(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, _
                                             ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV65.Device.CDeviceData

            ' 作成
            Dim oDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData

            ' Address
            oDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAddress

            ' The Address container is always created above, so the result never has a Nothing
            ' Address; each sub-collection is converted only when the source has it, otherwise the
            ' new container's own value is kept.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Auth
            If Not _DeviceData.Authentication Is Nothing Then
                oDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication

                Dim bIsAccounttrackVisibleUserSelect As Boolean
                ' This option decides how a track type of UserSelect is mapped: True yields
                ' OnWithUserAuthentication and False yields None, as traced in
                ' CAuthSetting.ConvertItem.
                bIsAccounttrackVisibleUserSelect = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as the destination, so ConvertItem creates a new V65 setting,
                ' and only its return value carries that object here.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsAccounttrackVisibleUserSelect)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome is used only by the track conversion; _AppOption must be
                    ' non-null whenever the source has authentication data, since it is read above
                    ' without a check.
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return oDeviceData

        End Function

    End Class

End Namespace
