' Converts version V322 device objects into new V51 objects. DeviceTov51 copies the identity
' fields. DataDataTov51 always creates an Address. It builds an Authentication only when the
' source has one, and hands the address abbreviations, the auth setting, users and tracks to the
' Address and UserAuth converter classes. Source sub-collections that are Nothing are skipped, and
' the matching destination properties keep the values a new V51 object starts with.
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V322tov51
Namespace V322tov51
    Public Class CConvertDevice


        ''' <summary>
        ''' Builds a new V51 device by copying the six fields one by one. The source is read without
        ''' a check, so it must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceTov51(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice

            Dim objV51Device As New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            objV51Device.FWVersion = _Device.FWVersion
            objV51Device.HostAddress = _Device.HostAddress
            objV51Device.MacAddress = _Device.MacAddress
            objV51Device.ModelName = _Device.ModelName
            objV51Device.SysName = _Device.SysName
            objV51Device.SysObjectId = _Device.SysObjectId

            Return objV51Device

        End Function


        ''' <summary>
        ''' The source must not be Nothing. oAppOption is used only by the user collection
        ''' conversion.
        ''' </summary>
        Public Shared Function DataDataTov51(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            'DeviceData.Address Added 01.03.01
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress
            ' AndAlso stops the AbbrCollection read when Address is missing. In that case
            ' dest.Address stays an empty CAddress rather than Nothing.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not source.Authentication Is Nothing Then

                'DeviceData.Authentication
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAuthentication

                ' Because Nothing is passed as the ByRef target, ConvertItem allocates a new V51
                ' setting and returns it. The source's AuthSetting is passed on without a check.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                'UserCollection
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)

                End If

                'TrackCollection
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If

            End If


            Return dest

        End Function

    End Class


End Namespace
