' Builds V421 device objects from their V42 counterparts. DeviceToV421 copies the identifying
' fields of a device. DataDataToV421 assembles the device data by passing the address book and
' authentication parts to per-type converters, and it converts each sub-collection only when the
' source has it. Both functions set their result through the function name rather than a Return
' statement.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V42toV421
    Public Class CConvertDevice
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV42.CDevice) As DataObjectV421.CDevice

            ' A new V421 device is always created, and only the six fields below are carried over.
            DeviceToV421 = New DataObjectV421.CDevice

            'Copy properties that haven't changed
            DeviceToV421.FWVersion = _Device.FWVersion
            DeviceToV421.HostAddress = _Device.HostAddress
            DeviceToV421.MacAddress = _Device.MacAddress
            DeviceToV421.ModelName = _Device.ModelName
            DeviceToV421.SysName = _Device.SysName
            DeviceToV421.SysObjectId = _Device.SysObjectId

        End Function

        ''' <summary>
        '''  Converts DataObjectV42 object to DataObjectV421 
        ''' </summary>
        ''' <param name="_DeviceData">Object to convert (DataObjectV42)</param>
        ''' <returns>DataObjectV421.Device.CDeviceData</returns>
        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DataObjectV421.Device.CDeviceData

            DataDataToV421 = New DataObjectV421.Device.CDeviceData

            'Address
            DataDataToV421.Address = New DataObjectV421.Device.CAddress
            ' The result always gets a new CAddress, even when the source has no address data; in
            ' that case it stays as constructed. A missing source sub-collection likewise leaves
            ' that member as the constructor set it.
            With DataDataToV421.Address
                If _DeviceData.Address IsNot Nothing Then
                    'Convert Individual
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        .AbbrCollection = DataConvertV422.UnityToUnity.V42toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    'Convert Group
                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        .GroupAbbrCollection = DataConvertV422.UnityToUnity.V42toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    'Convert Program
                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        .ProgramKeyCollection = DataConvertV422.UnityToUnity.V42toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With

            ' Authentication is created only when the source has one; otherwise the result's
            ' Authentication is not assigned here.
            If _DeviceData.Authentication IsNot Nothing Then
                DataDataToV421.Authentication = New DataObjectV421.Device.CAuthentication
                ' Passing Nothing makes CAuthSetting.ConvertItem build a new setting. AuthSetting
                ' is read without its own null check, so it must be present whenever
                ' Authentication is.
                DataDataToV421.Authentication.AuthSetting = DataConvertV422.UnityToUnity.V42toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    DataDataToV421.Authentication.UserCollection = DataConvertV422.UnityToUnity.V42toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    DataDataToV421.Authentication.TrackCollection = DataConvertV422.UnityToUnity.V42toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

        End Function

    End Class
End Namespace
