' Turns V71 device data into the V401 model in two parts. DeviceToV401 copies the device identity
' fields. DataDataToV401 builds the address book and user authentication sections by calling the
' per-area converters. Each address collection and the authentication section are converted only
' when the V71 side has them. The caller's app option decides how a user-selected track type is
' mapped and is also passed on to the user conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports Data401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V71toV401
    ''' <summary>
    ''' Converts the device identity and the device data from the V71 model to the V401 model.
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''''Convert CDevice from V71 to V401</summary>
        ''' <param name="_Device">Device</param>
        ''' <returns>CDevice of V401</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV401(ByVal _Device As CDevice) As Data401.CDevice
            '* create new CDevice
            Dim _Data401 As New Data401.CDevice

            ' Only these six identity fields are carried over; every other member of the new V401
            ' device keeps whatever its constructor sets.
            _Data401.FWVersion = _Device.FWVersion
            _Data401.HostAddress = _Device.HostAddress
            _Data401.MacAddress = _Device.MacAddress
            _Data401.ModelName = _Device.ModelName
            _Data401.SysName = _Device.SysName
            _Data401.SysObjectId = _Device.SysObjectId

            Return _Data401
        End Function

        ''' <summary>
        '''   To convert DeviceData object from V71 object to V401 object.
        ''' </summary>
        Public Shared Function DataDataToV401(ByVal _DeviceData As Device.CDeviceData, ByVal _AppOption As CAppOption) As Data401.Device.CDeviceData

            Dim _DeviceData401 As New Data401.Device.CDeviceData
            ' Address is always created, so the result has an address section even when the V71
            ' data has none. Its collections stay unset unless the matching V71 collection is
            ' present.
            _DeviceData401.Address = New Data401.Device.CAddress

            With _DeviceData401
                If (_DeviceData.Address IsNot Nothing) Then
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                If (_DeviceData.Authentication IsNot Nothing) Then
                    ' Unlike Address, Authentication is created only when the V71 data has one.
                    .Authentication = New Data401.Device.CAuthentication

                    ' This flag decides how a "UserSelect" track type is mapped inside the auth
                    ' setting conversion. Passing Nothing as the target there makes that
                    ' conversion build a fresh V401 auth setting.
                    Dim IsTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    ' AuthSetting
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsTrack)

                    'UserCollection
                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        ' The whole app option is handed on here, not just the tracking flag.
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    'TrackCollection
                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
            End With

            Return _DeviceData401
        End Function
     
    End Class
End Namespace
