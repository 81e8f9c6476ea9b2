' Builds V52 device objects from V74 ones. DeviceToV52 copies the device's identity fields.
' DataDataToV52 assembles the device data by delegating the address and user-authentication parts
' to the per-type converters. It passes along the application options and the monochrome flag that
' steer how authentication and tracking values are mapped.
Namespace V74toV52

    Public Class CConvertDevice


        ''' <summary>
        ''' Returns a new V52 device holding only the six identity fields copied below; nothing else
        ''' of the source is carried over.
        ''' </summary>
        Public Shared Function DeviceToV52(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
            Dim cConvert52 As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
            cConvert52.FWVersion = _Device.FWVersion
            cConvert52.HostAddress = _Device.HostAddress
            cConvert52.MacAddress = _Device.MacAddress
            cConvert52.ModelName = _Device.ModelName
            cConvert52.SysName = _Device.SysName
            cConvert52.SysObjectId = _Device.SysObjectId

            Return cConvert52
        End Function


        Public Shared Function DataDataToV52(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            ' Only Address and Authentication are filled here. The Address container is always
            ' created, even when the source has none, so the result never has a Nothing Address.
            Dim _Device As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData
            _Device.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress
            ' Each address collection is converted only when present in the source. A missing one
            ' leaves the V52 collection as the new CAddress initialised it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _Device.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _Device.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _Device.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is left unset when the source has none.
            If Not _DeviceData.Authentication Is Nothing Then
                _Device.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication
                ' Nothing is passed as the destination, so ConvertItem creates a fresh setting.
                ' BulkFunctionConvertUserSelect decides what a "UserSelect" track type becomes.
                _Device.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V74toV52.UserAuth.CAuthSetting.ConvertItem( _
                _DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _Device.Authentication.UserCollection = DataConvertV74.UnityToUnity.V74toV52.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Track conversion additionally receives IsMonochrome, which user conversion
                    ' does not.
                    _Device.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V74toV52.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If


            End If
            Return _Device
        End Function



    End Class
End Namespace
