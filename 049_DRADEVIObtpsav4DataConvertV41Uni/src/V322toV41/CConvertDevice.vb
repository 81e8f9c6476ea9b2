' Maps V322 device objects onto newly built V41 objects. DeviceToV41 copies the identity fields
' one to one. DataDataToV41 rebuilds the address and authentication sections by handing each part
' to the per-section converters (CAbbr, CUser, CTrack and CAuthSetting). Both methods return a new
' object.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V322toV41
    ''' <summary>
    '''  Converts device data from V322 to V41.
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Converts device data from V322 to V41.
        ''' </summary>
        ''' <param name="_Device">Device infomation</param>
        ''' <returns>Device infomation</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV322.CDevice) As DataObjectV41.CDevice
            ' The result is always a new object, and a Nothing _Device throws as soon as its first
            ' field is read.
            Dim wDevice As New DataObjectV41.CDevice
            wDevice.FWVersion = _Device.FWVersion
            wDevice.HostAddress = _Device.HostAddress
            wDevice.MacAddress = _Device.MacAddress
            wDevice.ModelName = _Device.ModelName
            wDevice.SysName = _Device.SysName
            wDevice.SysObjectId = _Device.SysObjectId
            DeviceToV41 = wDevice
        End Function


        ''' <summary>
        ''' Device data convertion
        ''' </summary>
        ''' <param name="source">Data Source</param>
        ''' <returns>Data too which has been converted into</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV41( _
              ByVal source As DataObjectV322.Device.CDeviceData _
            ) As DataObjectV41.Device.CDeviceData

            Dim dest As New DataObjectV41.Device.CDeviceData

            ' Address is created even when the source has none, so callers always get a non-null
            ' Address; its AbbrCollection is set only when the source supplies one.
            dest.Address = New DataObjectV41.Device.CAddress

            'Address
            If source.Address IsNot Nothing AndAlso _
                    source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = _
                    Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' When the source has no Authentication section, dest.Authentication is not assigned
            ' here.
            If source.Authentication IsNot Nothing Then
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem build a new V41 setting;
                ' that method reads source fields without checks, so
                ' source.Authentication.AuthSetting must not be Nothing.
                dest.Authentication = New DataObjectV41.Device.CAuthentication

                'UserAuth
                dest.Authentication.AuthSetting = _
                    UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                'User
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = _
                        UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                'Track
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = _
                        UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


    End Class

End Namespace
