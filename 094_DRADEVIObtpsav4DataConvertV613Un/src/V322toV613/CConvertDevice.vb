' Builds V613 device objects from V322 ones. DevicetoV613 copies the device identity fields into a
' new object. DataDatatoV613 assembles the device data by passing the address book and the user
' authentication parts to their per-type converters.
Option Strict On

Namespace V322toV613

    Public Class CConvertDevice

        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV322.CDevice) As DataObjectV613.CDevice

            Dim _change As New DataObjectV613.CDevice

            ' Only these six identity fields are copied. The rest of the new object keeps whatever
            ' its constructor sets.
            _change.FWVersion = _Device.FWVersion
            _change.HostAddress = _Device.HostAddress
            _change.MacAddress = _Device.MacAddress
            _change.ModelName = _Device.ModelName
            _change.SysName = _Device.SysName
            _change.SysObjectId = _Device.SysObjectId

            Return _change

        End Function

        Public Shared Function DataDatatoV613(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

            Dim _change As New DataObjectV613.Device.CDeviceData

            ' Address is always created, even when the source has no address data. In that case
            ' the result holds an Address with no converted entries.
            _change.Address = New DataObjectV613.Device.CAddress

            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    ' Null checks on both Address and AbbrCollection guard CreateCollection, which
                    ' iterates its input directly.
                    _change.Address.AbbrCollection = DataConvertV613.UnityToUnity.V322toV613.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If source.Authentication IsNot Nothing Then
                ' Authentication is only created when the source has it, so the result's
                ' Authentication otherwise keeps its constructor value.
                _change.Authentication = New DataObjectV613.Device.CAuthentication
                _change.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V322toV613.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' The application options and the monochrome flag are only passed on to the
                    ' user and track converters respectively.
                    _change.Authentication.UserCollection = DataConvertV613.UnityToUnity.V322toV613.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    _change.Authentication.TrackCollection = DataConvertV613.UnityToUnity.V322toV613.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _change

        End Function


    End Class

End Namespace
