' Provides entry points that map a v30 device and its settings data to v70 objects. Address-book
' conversion goes to the Address converters and authentication conversion goes to the UserAuth
' converters.
Namespace V30toV70
    Public Class CConvertDevice

#Region "Convert Device"
        ''' <summary>
        ''' Copies the six identity fields of the v30 device into a new v70 device; nothing else is
        ''' carried over.
        ''' </summary>
        Public Shared Function DevicetoV70(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV70.CDevice
            Return New DRADEVIO.bt.psa.v4.DataObjectV70.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function
#End Region
#Region "Convert DeviceData"
        ''' <summary>
        ''' Only the address-book and authentication data are converted. The v70 Address object is
        ''' created even when the source has none, but Authentication is set only when the source
        ''' has it. Each collection is converted only when it is present, so a null in the source
        ''' leaves the matching target property unset. IsMonochrome goes to the auth-setting
        ''' conversion, and oAppOption goes only to the user collection.
        ''' </summary>
        Public Shared Function DataDatatoV70(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData

            Dim _targetData As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData()
            _targetData.Address = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAddress()

            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    _targetData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If source.Authentication IsNot Nothing Then
                _targetData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAuthentication()
                _targetData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    _targetData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    _targetData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If
            Return _targetData
        End Function

#End Region

    End Class
End Namespace
