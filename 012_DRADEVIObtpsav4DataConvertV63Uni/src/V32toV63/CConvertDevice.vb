' Converts device data from the V32 object model into the V63 model. DevicetoV63 copies the device
' identity fields. DataDatatoV63 rebuilds the address and authentication branches by handing each
' part to its converter under V32toV63. Only the user conversion receives the application option.
' Both functions are shared and keep no state, and each returns a newly created V63 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V32toV63
    ''' <summary>
    ''' ÿûæðáãçåË²æÈéæÚYNB
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Æçâéþ«çª⤧4.5.0.0ÃbæõüúÿûæðáãçåË²æÈéÕNB
        ''' </summary>
        ''' <param name="_Device">ÏÎDeviceÅgâã¯Ï·æÝôýá¡ÿ»æÎ</param>
        ''' <returns>ÕÏ·éÅgâããä üûÿûæðáãçåË²æÎ</returns>
        Public Overloads Shared Function DevicetoV63(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) _
                                                                As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice

            ' A new V63 device is created and the V32 argument is only read; just the six identity
            ' fields below carry over.
            Dim objDeviceV63 As New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice

            With objDeviceV63
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDeviceV63

        End Function

        ''' <summary>
        ''' Æçâéþ«çª⤧4.5.0.0bÃæõüúÿûæðáãçåË²æÈéÕNB
        ''' </summary>
        ''' <param name="source">ÏÎ¡æÒãÍãððÍãÉ_deviceèÇ³óNëåéåë</param>
        ''' <param name="oAppOption">ÏøÈNë_deviceäÉN¡æÒãÍãÍãððÍãÉ</param>
        ''' <returns>Õ¡æÒãÍãððÍãÉ</returns>
        Public Overloads Shared Function DataDatatoV63(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
                                                       ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData

            ' The result starts empty. Branches missing from the source are not filled in, except
            ' Address, which is always created below.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData

            ' ¡æÒãÍãððÍãÉ´ÇD
            ' No.1 ===== Address.AbbrÇDæÊØV4bÃ$y
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAddress

            ' Address is created even when the source has none, so the V63 result always holds an
            ' address object. Abbreviations are converted only when both the source address and
            ' its collection exist.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If

            ' CAuthentication
            If Not source.Authentication Is Nothing Then
                ' Authentication is built only when the source has one, and otherwise
                ' dest.Authentication is not assigned here. AuthSetting is converted with Nothing
                ' as the destination, so ConvertItem creates a new setting object.
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAuthentication
                ' Setting CAuthSetting
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.UserAuth.CAuthSetting.ConvertItem( _
                    source.Authentication.AuthSetting, Nothing)

                ' æÌUserCollection Ï·
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user conversion takes oAppOption. Tracks and abbreviations are
                    ' converted from the source collection alone.
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                ' æÌTrackCollection Ï·
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest

        End Function

    End Class

End Namespace
