' Converts V3.0 device objects into their V2.3 equivalents by building new V2.3 objects and
' copying values across. DeviceToV23 copies the device's identifying scalar fields. DataDataToV23
' builds the device data and hands the address book and authentication parts to the converters
' under V30toV23.Address and V30toV23.UserAuth.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV23

    ''' <summary>
    ''' 本体データ管理情報のデータオブジェクト
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' V3.0デバイス一覧のデータ準拠クラスのV2.3デバイス一覧のデータクラスへ変換 
        ''' </summary>
        ''' <param name="_Device">デバイス</param>
        ''' <returns>CDevice：デバイス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV30.CDevice) As DataObjectV23.CDevice

            ' A fresh V2.3 object is returned on each call, and the six properties below are
            ' copied as they are without changing the input.
            Dim objDevice As New DataObjectV23.CDevice

            '>>>set Device 
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            '<<<

            Return objDevice

        End Function

        ''' <summary>
        ''' V3.0デバイス一覧のデータ準拠クラスのV2.3デバイス一覧のデータクラスへ変換 
        ''' </summary>
        ''' <param name="_DeviceData">デバイス</param>
        ''' <returns>CDeviceData：デバイス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal _DeviceData As DataObjectV30.Device.CDeviceData) As DataObjectV23.Device.CDeviceData

            Dim objDataData As New DataObjectV23.Device.CDeviceData

            '>>>set DeviceData 
            'Address
            objDataData.Address = New DataObjectV23.Device.CAddress
            ' The V2.3 Address is always created, even when the source has none, but its
            ' AbbrCollection is only filled when the source list exists.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    objDataData.Address.AbbrCollection = V30toV23.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
            End If

            'Authentication
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Unlike Address, Authentication is only built when the source has one. Passing
                ' Nothing as the ByRef target makes ConvertItem allocate a new V2.3 setting, and
                ' ConvertItem may also reset the source's DefaultServer to "0". The user and track
                ' lists are only converted when present.
                objDataData.Authentication = New DataObjectV23.Device.CAuthentication
                objDataData.Authentication.AuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    objDataData.Authentication.UserCollection = V30toV23.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    objDataData.Authentication.TrackCollection = V30toV23.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            '<<<

            Return objDataData

        End Function

    End Class

End Namespace
