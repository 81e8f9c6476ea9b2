' Maps V40 device objects into V421 ones. DeviceToV421 copies a device's identifying fields, and
' DataDataToV421 builds device data by handing the address book and the authentication parts to
' the per-type converters in the Address and UserAuth namespaces.
Namespace V40toV421
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V421 device; only the six fields below are carried over.
        ''' </summary>
        Public Shared Function DeviceToV421(ByVal _Device As bt.psa.v4.DataObjectV40.CDevice) _
                                            As bt.psa.v4.DataObjectV421.CDevice

            Dim Device As New DataObjectV421.CDevice()

            With Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return Device
        End Function


        Public Shared Function DataDataToV421(ByVal source As DataObjectV40.Device.CDeviceData) _
                                                As DataObjectV421.Device.CDeviceData


            Dim dest As New bt.psa.v4.DataObjectV421.Device.CDeviceData()

            With dest

                ' 端末通信用アドレス帳
                .Address = New bt.psa.v4.DataObjectV421.Device.CAddress
                If Not IsNothing(source.Address) Then
                    If Not IsNothing(source.Address.AbbrCollection) Then
                        .Address.AbbrCollection = DataConvertV422.UnityToUnity.V40toV421.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                    End If
                End If

                ' 認証情報データ処理
                If Not IsNothing(source.Authentication) Then
                    .Authentication = New bt.psa.v4.DataObjectV421.Device.CAuthentication()
                    .Authentication.AuthSetting = DataConvertV422.UnityToUnity.V40toV421.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not IsNothing(source.Authentication.UserCollection) Then
                        .Authentication.UserCollection = DataConvertV422.UnityToUnity.V40toV421.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                    End If
                    If Not IsNothing(source.Authentication.TrackCollection) Then
                        .Authentication.TrackCollection = DataConvertV422.UnityToUnity.V40toV421.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If
            End With


            Return dest

        End Function
    End Class
End Namespace
