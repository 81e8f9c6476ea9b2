' Converts 4.0 device objects into their 5.1 counterparts. DeviceTov51 copies six identity fields
' into a new device. DataDataTov51 builds new device data and hands each part to its converter:
' abbreviations to CAbbr, the authentication setting to CAuthSetting, users to CUser and tracks to
' CTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V40tov51.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V40tov51.UserAuth

Namespace V40tov51
    Public Class CConvertDevice
        Public Shared Function DeviceTov51(ByVal _Device As DataObjectV40.CDevice) As DataObjectV51.CDevice
            Dim dev As New DataObjectV51.CDevice()
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId
            Return dev
        End Function

        Public Shared Function DataDataTov51(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As CAppOption) As DataObjectV51.Device.CDeviceData
            Dim dec As New DataObjectV51.Device.CDeviceData

            ' The address object is created even when the source has no address, so the result's
            ' Address is never Nothing, though its AbbrCollection then stays unset.
            dec.Address = New DataObjectV51.Device.CAddress

            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then

                dec.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)

            End If

            If Not source.Authentication Is Nothing Then

                dec.Authentication = New DataObjectV51.Device.CAuthentication
                ' Passing Nothing lets ConvertItem allocate the 5.1 setting.
                ' source.Authentication.AuthSetting must be set here, since ConvertItem reads its
                ' members directly.
                dec.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then

                    ' The application options are passed on only to the user conversion.
                    dec.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)

                End If

                If Not source.Authentication.TrackCollection Is Nothing Then

                    dec.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If

            End If

            Return dec
        End Function
    End Class
End Namespace
