' Maps a V30 device record and its device data into new V521 objects. DevicetoV521 copies the six
' device identity fields one to one. DataDatatoV521 hands each sub-part to its own converter: the
' address abbreviations go to Address.CAbbr, the authentication setting to
' CAuthSetting.ConvertItem, and the user and track collections to UserAuth.CUser and CTrack.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V30toV521
    Public Class CConvertDevice
        '-------------------------------------------------------------------
        'Device
        '-------------------------------------------------------------------
        Public Shared Function DevicetoV521( _
            ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice _
        ) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            Dim objReturn As New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            objReturn.FWVersion = _Device.FWVersion
            objReturn.HostAddress = _Device.HostAddress
            objReturn.MacAddress = _Device.MacAddress
            objReturn.ModelName = _Device.ModelName
            objReturn.SysName = _Device.SysName
            objReturn.SysObjectId = _Device.SysObjectId
            Return objReturn
        End Function

        '-------------------------------------------------------------------
        'Device
        '-------------------------------------------------------------------
        Public Shared Function DataDatatoV521( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, _
            ByVal oAppOption As CAppOption, _
            ByVal IsMonochrome As Boolean _
        ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
            Dim objReturn As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
            ' The Address container is created whatever the source holds, so callers get a
            ' non-null Address; only its AbbrCollection depends on the source having both an
            ' address and a collection.
            objReturn.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress()
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                objReturn.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' Authentication is built only when the source has one, so for a source without it the
            ' result's Authentication stays Nothing.
            If Not source.Authentication Is Nothing Then
                objReturn.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication()
                ' Nothing is passed as dest, so ConvertItem allocates a new V521 setting;
                ' IsMonochrome flows through to decide how the public user's print, print-send and
                ' copy limits are mapped.
                objReturn.Authentication.AuthSetting = CAuthSetting.ConvertItem( _
                        source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The application option is forwarded only to the user conversion; the track
                    ' conversion takes the source collection alone.
                    objReturn.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    objReturn.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return objReturn
        End Function

    End Class
End Namespace
