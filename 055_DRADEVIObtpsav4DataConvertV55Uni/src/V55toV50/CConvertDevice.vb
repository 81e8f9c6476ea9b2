' Builds V50 device objects from V55 ones. DeviceToV50 copies the device identity, and
' DataDataToV50 rebuilds the address book and the authentication data by passing each
' sub-collection to its own V55-to-V50 converter. Only the auth setting takes an explicit two-step
' route through the V53 converters. The application options go to the user and track converters
' and to the auth setting, while the monochrome flag reaches only the track converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V55toV50
    ''' <summary>
    ''' Builds V50 device objects from their V55 counterparts.
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Only these identity fields are carried over. Any other V50 member keeps its default.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            With oDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return oDevice
        End Function

        ''' <summary>
        ''' When a source sub-collection is Nothing, the matching V50 member keeps whatever the new
        ''' object gave it; no empty collection is created in its place.
        ''' </summary>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim oDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

            ' The V50 Address object is created even when the source has no Address, whereas
            ' Authentication is assigned only when the source has one.
            oDeviceData.Address = New DataObjectV50.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not _DeviceData.Authentication Is Nothing Then

                oDeviceData.Authentication = New DataObjectV50.Device.CAuthentication
                ' The value of BulkFunctionConvertUserSelect is passed unchanged to both the
                ' V55-to-V53 ConvertItem call and the V53-to-V50 ConvertItem call.
                Dim blnDataConvisColor As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' The auth setting goes through V5.3. Nothing as dest makes ConvertItem create a fresh setting.
                oDeviceData.Authentication.AuthSetting = _
                    DataConvertV55.UnityToUnity.V53toV50.UserAuth.CAuthSetting.ConvertItem(DataConvertV55.UnityToUnity.V55toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnDataConvisColor), Nothing, blnDataConvisColor)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then

                    oDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' The track conversion is the only one that receives IsMonochrome, which it
                    ' gets along with the options.
                    oDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If


            Return oDeviceData

        End Function


    End Class
End Namespace
