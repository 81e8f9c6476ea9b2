' Converts V34 device data objects into newly built V52 ones. Devicetov52 copies the device
' identity fields one to one. DataDatatov52 assembles the address and authentication sections by
' handing each sub-part to the Address and UserAuth converters (CAbbr, CAuthSetting, CUser,
' CTrack). Only the user collection conversion receives the application option.
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.Address
Namespace V34tov52
    Public Class CConvertDevice

        ''' <summary>
        ''' _Device must not be Nothing, because every field is read from it directly with no check.
        ''' </summary>
        Public Shared Function Devicetov52(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            Dim retValue As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            retValue.FWVersion = _Device.FWVersion
            retValue.HostAddress = _Device.HostAddress
            retValue.MacAddress = _Device.MacAddress
            retValue.ModelName = _Device.ModelName
            retValue.SysName = _Device.SysName
            retValue.SysObjectId = _Device.SysObjectId

            Return retValue
        End Function

        '2012.01.10 Add
        Public Shared Function DataDatatov52(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            Dim retValue As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            ' The V52 address is always created, even when the source has no address, so callers
            ' get an empty address object rather than Nothing.
            retValue.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress
            ' source itself must not be Nothing, since source.Address is read unguarded.
            ' AbbrCollection is only converted when both the address and its collection exist.
            If (source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing) Then retValue.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

            ' Without a source authentication block, retValue.Authentication is never assigned
            ' here.
            If Not source.Authentication Is Nothing Then

                retValue.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication

                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create the V52 setting.
                ' AuthSetting must be present, because ConvertItem reads it without a null check.
                retValue.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The user collection conversion is the only call that gets oAppOption.
                    retValue.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    retValue.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return retValue
        End Function
        '------------------------------------------

    End Class
End Namespace
