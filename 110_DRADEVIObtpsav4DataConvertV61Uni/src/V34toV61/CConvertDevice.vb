' Converts V34 device objects into their V61 counterparts. DevicetoV61 copies six scalar fields
' into a new V61 device. DataDatatoV61 builds a new V61 device-data object and fills its address
' and authentication sections by handing each source collection or setting to the matching Address
' or UserAuth converter. A section stays unset when its source is Nothing.
Namespace V34toV61
    ''' <summary>
    ''' ムーブ　デバイス情報変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報変換処理
        ''' </summary>
        ''' <param name="_Device">デバイス情報インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV61(ByVal _Device As DataObjectV34.CDevice) As DataObjectV61.CDevice

            Dim objDevice As New DataObjectV61.CDevice()

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId


            Return objDevice
        End Function

        ''' <summary>
        ''' The address container is always created, but the authentication section only exists in
        ''' the result when the source has one; oAppOption is passed on only to the user converter.
        ''' </summary>
        Public Shared Function DataDatatoV61(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV61.Device.CDeviceData
            'アウトプット設定インスタンスの生成
            Dim dest As New DataObjectV61.Device.CDeviceData

            'Address
            dest.Address = New DataObjectV61.Device.CAddress()
            If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If


            'Authentication
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV61.Device.CAuthentication
                ' Nothing is passed as dest so that ConvertItem allocates a fresh V61 setting
                ' rather than filling an existing one.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If (source.Authentication.UserCollection IsNot Nothing) Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


    End Class
End Namespace
