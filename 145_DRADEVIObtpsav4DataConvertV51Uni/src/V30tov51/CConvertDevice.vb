' Converts V30 device records into their V51 counterparts. DeviceTov51 copies the device's
' identity fields one to one. DataDataTov51 builds the V51 device data tree and hands each nested
' part to the matching converter in the V30tov51 namespace: address abbreviations go to CAbbr, the
' authentication setting to CAuthSetting, users to CUser (which also receives the application
' options) and tracks to CTrack. Both methods are Shared and keep no state, so they can be called
' in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3

Namespace V30tov51

    ''' <summary>
    '''  (Unity(30)->unity(V511))
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        '''  (Unity(30)->V51)
        ''' </summary>
        ''' <param name="_Device">Unity</param>
        ''' <returns>V51</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceTov51(ByVal _Device As v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            ' Builds a new V51 device on every call and only reads the source. The six fields are
            ' assigned as they stand, with no checking or reformatting.
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            DeviceTov51 = oDevice
        End Function

        ''' <summary>
        '''  (Unity(30)->V51)
        ''' </summary>
        ''' <param name="source">Unity</param>
        ''' <returns>V51</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataTov51(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            Dim ddest As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            ' The V51 Address is always created, even when the V30 data has none, so callers can
            ' rely on ddest.Address being set. Only its AbbrCollection depends on the source.
            ddest.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                ddest.Address.AbbrCollection = v30tov51.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' Unlike Address, Authentication is left unset on the result when the V30 data has
            ' none.
            If source.Authentication IsNot Nothing Then
                ddest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAuthentication
                ' Nothing is passed as the destination, so CAuthSetting.ConvertItem creates a
                ' fresh V51 setting and the value is taken from its return.
                ddest.Authentication.AuthSetting = v30tov51.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' The user and track collections are converted only when the source has them;
                    ' otherwise those V51 properties keep their initial value.
                    ddest.Authentication.UserCollection = v30tov51.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    ddest.Authentication.TrackCollection = v30tov51.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            DataDataTov51 = ddest
        End Function


    End Class

End Namespace
