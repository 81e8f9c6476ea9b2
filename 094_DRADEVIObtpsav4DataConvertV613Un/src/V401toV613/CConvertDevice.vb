' Turns V401 device objects into new V613 objects. DevicetoV613 copies the device's identity
' fields, while DataDatatoV613 converts the address book and user-authentication data by
' delegating each part to its own converter, such as CAuthSetting.ConvertItem. The application
' options are passed on to the user conversion only.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace V401toV613
    Public Class CConvertDevice


        ''' <summary>
        ''' V401→V613に変換する
        ''' </summary>
        ''' <param name="_Device">変換元データ</param>
        ''' <returns>変換したデータ/returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV401.CDevice) As DataObjectV613.CDevice

            ' Only the six identity fields are copied; every other member of the new V613 device
            ' keeps its default.
            Dim _dest As New DataObjectV613.CDevice
            With _dest
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With


            Return _dest
        End Function

        ''' <summary>
        ''' V401→V613に変換する
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, _
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV613.Device.CDeviceData

            Dim _dest As New DataObjectV613.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always
            ' carries an Address. Each sub-collection is converted only when present and otherwise
            ' keeps the default of the new CAddress.
            _dest.Address = New DataObjectV613.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                With _DeviceData.Address
                    If Not .AbbrCollection Is Nothing Then
                        _dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(.AbbrCollection)
                    End If
                    If Not .GroupAbbrCollection Is Nothing Then
                        _dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(.GroupAbbrCollection)
                    End If
                    If Not .ProgramKeyCollection Is Nothing Then
                        _dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(.ProgramKeyCollection)
                    End If
                End With
            End If

            ' Unlike Address, Authentication is created only when the source has it, so a source
            ' without authentication leaves the result's Authentication at its default.
            If Not _DeviceData.Authentication Is Nothing Then
                _dest.Authentication = New DataObjectV613.Device.CAuthentication
                With _DeviceData.Authentication
                    ' Passing Nothing as dest makes ConvertItem build a new setting. The source
                    ' AuthSetting is read without a check, so it must not be Nothing.
                    _dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(.AuthSetting, Nothing)
                    If Not .UserCollection Is Nothing Then
                        _dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(.UserCollection, _AppOption)
                    End If

                    If Not .TrackCollection Is Nothing Then
                        _dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(.TrackCollection)
                    End If

                End With
            End If

            Return _dest
        End Function

    End Class
End Namespace
