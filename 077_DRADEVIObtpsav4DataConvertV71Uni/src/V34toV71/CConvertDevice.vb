' Entry points for turning V34 device objects into V71 ones. DevicetoV71 copies the device
' identity fields. DataDatatoV71 builds the V71 device data by calling the address and
' user-authentication converters for each part the source has. The app option is passed only to
' the user converter.
Namespace V34toV71

    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報をV71に変換
        ''' </summary>
        ''' <param name="_Device">V34のデバイス情報</param>
        ''' <returns>V71のデバイス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV71(ByVal _Device As DataObjectV34.CDevice) As DataObjectV71.CDevice
            ' Copies six identity fields into a new object; all other properties of the V71
            ' CDevice keep their defaults.
            Return (New DataObjectV71.CDevice() With { _
                                                    .FWVersion = _Device.FWVersion _
                                                    , .HostAddress = _Device.HostAddress _
                                                    , .MacAddress = _Device.MacAddress _
                                                    , .ModelName = _Device.ModelName _
                                                    , .SysName = _Device.SysName _
                                                    , .SysObjectId = _Device.SysObjectId _
                                                    })
        End Function

        ''' <summary>
        ''' デバイス情報をV71に変換
        ''' </summary>
        ''' <param name="source">V34のデバイス情報</param>
        ''' <returns>V71のデバイス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV71(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.CDeviceData

            Dim dest As New DataObjectV71.Device.CDeviceData

            '0.Address
            dest.Address = New DataObjectV71.Device.CAddress
            ' Address is always created, even when the source has none. Its AbbrCollection is
            ' filled only when both the source address and its collection exist, and only entries
            ' that pass the send-mode filter in CAbbr.CreateCollection are carried over.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = UnityToUnity.V34toV71.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '5.Authentication
            If Not source.Authentication Is Nothing Then
                ' Authentication is created only when the source has one; otherwise it stays at
                ' its default.
                dest.Authentication = New DataObjectV71.Device.CAuthentication
                ' AuthSetting is read without a null check and converted with Nothing as dest, so
                ' a new V71 setting is always created. The user and track collections are
                ' converted only when present.
                dest.Authentication.AuthSetting = UnityToUnity.V34toV71.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = UnityToUnity.V34toV71.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UnityToUnity.V34toV71.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return (dest)

        End Function

    End Class
End Namespace
