' Entry points that turn a V72 device and its data into V71 objects. DevicetoV71 copies six
' identity fields. DataDatatoV71 builds the address part and the authentication part, handing each
' collection to its own converter and passing the app option and monochrome flag on to the user
' and track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV71.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV71.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V72toV71

    Public Class CConvertDevice

        Public Shared Function DevicetoV71(ByVal _Device As CDevice) As DataObjectV71.CDevice

            Return New DataObjectV71.CDevice() With
            {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
             }
        End Function

        Public Shared Function DataDatatoV71(ByVal _DeviceData As CDeviceData, ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.CDeviceData
            Dim DestDeviceData As New DataObjectV71.Device.CDeviceData()
            '
            '   Create Address
            '
            DestDeviceData.Address = New DataObjectV71.Device.CAddress()

            ' A V71 CAddress exists even when the source has no address. Each collection is
            ' converted only when present; otherwise it is left as the new CAddress holds it.
            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DestDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DestDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DestDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '
            '   Create Authentication
            '

            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has one. Its AuthSetting is then
                ' converted without a null check.
                DestDeviceData.Authentication = New DataObjectV71.Device.CAuthentication()
                Dim IsNeedTrack As Boolean
                ' This option decides how CAuthSetting.ConvertItem maps a "UserSelect" track type:
                ' True gives "OnWithUserAuthentication" and False gives "None".
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                With DestDeviceData.Authentication
                    ' Nothing is passed as dest, so the converter creates the object and only its
                    ' return value is kept.
                    .AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ' Of the converters called here, only the track converter receives
                        ' IsMonochrome.
                        .TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                    End If
                End With

            End If

            Return DestDeviceData

        End Function
    End Class

End Namespace
