' Converts a V4.0 device description and its device data into the V6.9 object model. DevicetoV69
' copies six identity fields one to one. DataDatatoV69 builds a fresh V6.9 container and passes
' each source section to the UserAuth converters (CAuthSetting, CUser, CTrack) or to
' Address.CAbbr, skipping any section that is Nothing in the source. The two functions are
' independent and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V40toV69.UserAuth

Namespace V40toV69
    Public Class CConvertDevice



        ''' <summary>
        ''' 変換(V4.0->V6.9)
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice

            ' Only these six properties are read from the source, and a Nothing source fails here
            ' with a NullReferenceException.
            Dim objDestData As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice()
            objDestData.FWVersion = _Device.FWVersion
            objDestData.HostAddress = _Device.HostAddress
            objDestData.MacAddress = _Device.MacAddress
            objDestData.ModelName = _Device.ModelName
            objDestData.SysName = _Device.SysName
            objDestData.SysObjectId = _Device.SysObjectId


            Return objDestData

        End Function


        ''' <summary>
        ''' 変換(V4.0->V6.9)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV69(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                      ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim objDestData As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData()

            '住所帳設定
            objDestData.Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress()


            If Not source.Address Is Nothing Then

                If Not source.Address.AbbrCollection Is Nothing Then
                    objDestData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If


            '認証ユーザー情報
            If Not source.Authentication Is Nothing Then
                ' Authentication is created only when the source has one; otherwise it stays as
                ' the new CDeviceData leaves it.
                objDestData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication()

                ' Passing Nothing as dest makes ConvertItem allocate a new V6.9 CAuthSetting. The
                ' source AuthSetting must not be Nothing, because ConvertItem reads its members
                ' without checks.
                objDestData.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The application option is forwarded only to the user conversion.
                    objDestData.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    objDestData.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If


            Return objDestData


        End Function

    End Class
End Namespace
