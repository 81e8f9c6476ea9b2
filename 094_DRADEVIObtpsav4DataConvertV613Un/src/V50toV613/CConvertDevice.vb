' Converts a device's identity and its stored data from the V50 object model to V613. DevicetoV613
' copies six identity fields into a new CDevice. DataDatatoV613 builds a new CDeviceData and
' always gives it an Address container, filling the abbreviation, group abbreviation and program
' key collections from the Address converters when the source has them. It then builds
' Authentication only when the source has one, passing AuthSetting to CAuthSetting.ConvertItem and
' the user and track collections to their own converters. Any V613 fields not named here keep the
' values the new objects start with.
Namespace V50toV613
    Public Class CConvertDevice
        Public Shared Function DevicetoV613(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
            '----------------------------------------------------------------------------------
            '   ■初期処理
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            '   ■データの変換
            '----------------------------------------------------------------------------------
            With _Device
                ' A new V613 device is built on every call; _Device must be non-null because the
                ' With block reads its members.
                Dim val As New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
                val.FWVersion = .FWVersion
                val.HostAddress = .HostAddress
                val.MacAddress = .MacAddress
                val.ModelName = .ModelName
                val.SysName = .SysName
                val.SysObjectId = .SysObjectId
                Return (val)
            End With

        End Function

        ''' <summary>
        ''' oAppOption and IsMonochrome are not used here directly; they are only passed on to the
        ''' user and track converters.
        ''' </summary>
        Public Shared Function DataDatatoV613(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
            '----------------------------------------------------------------------------------
            '   ■初期処理
            '----------------------------------------------------------------------------------
            Dim val As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData


            '----------------------------------------------------------------------------------
            '   ■データの変換
            '----------------------------------------------------------------------------------
            With _DeviceData
                'Address
                val.Address = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAddress
                ' val.Address is created even when the source has no Address, so the result always
                ' has a container; collections missing in the source keep whatever the new
                ' CAddress starts with.
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        val.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        val.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        val.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                'Authentication
                If Not _DeviceData.Authentication Is Nothing Then
                    ' Unlike Address, Authentication stays Nothing when the source has none.
                    val.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAuthentication
                    ' Nothing is passed as dest, so ConvertItem creates a fresh CAuthSetting. The
                    ' source AuthSetting is not checked here and must be non-null, because
                    ' ConvertItem reads its members.
                    val.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' The user converter receives both oAppOption and IsMonochrome.
                        val.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ' The track converter receives only IsMonochrome.
                        val.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End If

                Return (val)
            End With

        End Function

    End Class
End Namespace
