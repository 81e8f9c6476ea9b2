' Converts device records from the V322 data objects into newly built V34 objects. DeviceToV34
' copies the six device identity fields one for one. DataDataToV34 rebuilds the device data
' section by section, passing the address abbreviations, the authentication setting, the users and
' the tracks to the matching V322toV34 converters, and it skips any section the source lacks.
Namespace V322toV34

    ''' <summary>
    '''  CConvertDeviceクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        '''  DeviceToV34
        ''' </summary>
        ''' <param name="_Device">Device</param>
        ''' <returns>Device</returns>
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            ' Each call builds a new V34 device; _Device is read without a null check, so it must
            ' not be Nothing.
            Dim objDeviceAuth As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice()

            objDeviceAuth.FWVersion = _Device.FWVersion
            objDeviceAuth.HostAddress = _Device.HostAddress
            objDeviceAuth.MacAddress = _Device.MacAddress
            objDeviceAuth.ModelName = _Device.ModelName
            objDeviceAuth.SysName = _Device.SysName
            objDeviceAuth.SysObjectId = _Device.SysObjectId

            Return objDeviceAuth
        End Function

        ''' <summary>
        '''  DataDataToV34
        ''' </summary>
        ''' <param name="source">元となるオブジェクトを格納しているプロパティ</param>
        ''' <returns>コピー基オブジェクト</returns>
        Public Shared Function DataDataToV34(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            With dest

                ' The address container is created even when the source has none, so dest.Address
                ' is never Nothing on return; only its abbreviation collection depends on the
                ' source.
                .Address = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress

                If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = DataConvertV34.UnityToUnity.V322toV34.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                If Not source.Authentication Is Nothing Then
                    .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication

                    ' Passing Nothing makes ConvertItem create a new setting; ConvertItem reads
                    ' the V322 setting without a check, so AuthSetting must be present whenever
                    ' Authentication is.
                    .Authentication.AuthSetting = DataConvertV34.UnityToUnity.V322toV34.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    If Not source.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                    End If

                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = DataConvertV34.UnityToUnity.V322toV34.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If

            End With

            Return dest
        End Function


    End Class
End Namespace
