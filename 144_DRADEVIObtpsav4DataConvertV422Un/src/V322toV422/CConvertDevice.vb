' Builds V422 device objects from their V322 counterparts by creating new V422 instances and
' filling them from the source. DeviceToV422 copies the device identity fields one to one.
' DataDataToV422 passes the address abbreviations, the authentication setting, the users and the
' tracks to the per-type converters under Address and UserAuth, which do the field-level work.
Namespace V322toV422

    ''' <summary>
    ''' 標準機能情報変換基底クラス（コピー機）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV422(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice
            ' Only these six fields are copied; any other member of the V422 device keeps its
            ' constructor default.
            Dim _DeviceDest As New DataObjectV422.CDevice
            _DeviceDest.FWVersion = _Device.FWVersion
            _DeviceDest.HostAddress = _Device.HostAddress
            _DeviceDest.MacAddress = _Device.MacAddress
            _DeviceDest.ModelName = _Device.ModelName
            _DeviceDest.SysName = _Device.SysName
            _DeviceDest.SysObjectId = _Device.SysObjectId
            Return _DeviceDest
        End Function

        ''' <summary>
        ''' 標準機能情報
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV422(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData
            Dim dest As New DataObjectV422.Device.CDeviceData
            ' Address is always created, even when the source has none, so callers get a non-null
            ' dest.Address whose AbbrCollection stays at its default unless the source supplies
            ' one.
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CAddress()
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V322toV422.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            ' Authentication, by contrast, stays Nothing in the result when the source has none.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV422.Device.CAuthentication()
                ' AuthSetting is converted without a null check, so the source must carry one
                ' because ConvertItem reads its members directly; passing Nothing as dest makes
                ' ConvertItem allocate a new V422 setting.
                dest.Authentication.AuthSetting = DataConvertV422.UnityToUnity.V322toV422.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V322toV422.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                ' Users and tracks are each converted only when present; an absent collection
                ' leaves the V422 property at its default.
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V322toV422.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function

    End Class

End Namespace
