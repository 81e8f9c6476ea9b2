' Builds V30 device objects from V53 ones. DeviceToV30 copies the identity fields. DataDataToV30
' builds the address and authentication parts by calling the address converters and the user-auth
' converters, skipping any source part that is Nothing. The application option is read only for
' the authentication part.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' Only six identity fields are copied, and _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As CDevice) As DataObjectV30.CDevice
            Dim _DeviceV30 As DataObjectV30.CDevice = Nothing
            Dim _DeviceV30Impl As New DataObjectV30.CDevice
            With _DeviceV30Impl
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            _DeviceV30 = _DeviceV30Impl
            Return _DeviceV30
        End Function

        Public Shared Function DataDataToV30(ByVal _DeviceData As CDeviceData, _
                                             ByVal _AppOption As CAppOption) _
                                             As DataObjectV30.Device.CDeviceData
            Dim _DeviceDataV30 As DataObjectV30.Device.CDeviceData = Nothing
            Dim _DeviceDataV30Impl As New DataObjectV30.Device.CDeviceData
            ' If _DeviceData is Nothing, the first access below throws, and the exception reaches
            ' the caller.
            Try
                '************************************
                '* 1. Address
                '************************************
                _DeviceDataV30Impl.Address = New DataObjectV30.Device.CAddress
                ' The result's Address is always created, even when the source has none, so
                ' callers get an empty V30 address rather than Nothing. Each collection is
                ' converted only if the source has it; otherwise it keeps the new object's
                ' default.
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        ' Abbreviated entries go through the V31 chain via CreateCollection, while
                        ' group entries and program keys use the Convert overloads.
                        _DeviceDataV30Impl.Address.AbbrCollection = _
                           DataConvertV71.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        _DeviceDataV30Impl.Address.GroupAbbrCollection = _
                           DataConvertV71.UnityToUnity.V53toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        _DeviceDataV30Impl.Address.ProgramKeyCollection = _
                           DataConvertV71.UnityToUnity.V53toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If


                '************************************
                '* 2. Authentication
                '************************************
                If Not _DeviceData.Authentication Is Nothing Then
                    ' Unlike Address, Authentication keeps the new object's default when the
                    ' source has none.
                    _DeviceDataV30Impl.Authentication = New DataObjectV30.Device.CAuthentication
                    ' This is read only when Authentication exists, so a Nothing _AppOption fails
                    ' here only in that case.
                    Dim blnIsUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' AuthSetting has no Nothing check, so the source's value is handed to the
                    ' converter as is, together with the user-select flag taken from the option.
                    _DeviceDataV30Impl.Authentication.AuthSetting = _
                                            DataConvertV71.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem( _
                                                            _DeviceData.Authentication.AuthSetting, Nothing, blnIsUserSelect)
                    ' The user list receives the whole option, while the track list below needs
                    ' none.
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        'data convert
                        _DeviceDataV30Impl.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        'data convert
                        _DeviceDataV30Impl.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If


                ' The result is assigned only after every step has succeeded.
                _DeviceDataV30 = _DeviceDataV30Impl
            Catch ex As Exception
                ' Any exception is passed on to the caller, so no partly filled object is returned.
                Throw
            End Try
            Return _DeviceDataV30
        End Function
    End Class
End Namespace
