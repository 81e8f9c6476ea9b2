' Builds the v53 device objects from their v30 forms. DevicetoV53 copies the device's identity
' fields across one to one. DataDatatoV53 assembles the address book and authentication parts by
' handing each collection to the converter for its type, and skips any part whose source is
' Nothing.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.SystemFrameworks
Imports DRADEVIO.bt.psa.v2.Format.MasterFiles
Imports DRADEVIO.bt.psa.v2.Format
Imports DRADEVIO.bt.psa.v2.Database.DataAccessDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Authentication


Namespace V30toV53



    '''<remarks>
    ''' Creation Date: 2012/07/10
    ''' </remarks>
    Public Class CConvertDevice

#Region "Public Function"

        ''' <summary>
        ''' Copies the six identity fields across by value and sets nothing else on the new object.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV30.CDevice) As DataObjectV53.CDevice
            Dim oDestData As New DataObjectV53.CDevice
            oDestData.FWVersion = _Device.FWVersion
            oDestData.HostAddress = _Device.HostAddress
            oDestData.MacAddress = _Device.MacAddress
            oDestData.ModelName = _Device.ModelName
            oDestData.SysName = _Device.SysName
            oDestData.SysObjectId = _Device.SysObjectId
            Return oDestData
        End Function

        ''' <summary>
        ''' Builds a new v53 data object from source. The matching CreateCollection or ConvertItem
        ''' call converts each part, and the v30 object is only read.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim dest As DataObjectV53.Device.CDeviceData = New DataObjectV53.Device.CDeviceData

            ' Address
            dest.Address = New DataObjectV53.Device.CAddress
            ' The address object created just above exists even when source.Address is Nothing;
            ' only its abbreviation collection depends on the source.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV53.Device.CAuthentication
                ' Nothing is passed as the destination, so ConvertItem creates a fresh setting.
                ' IsMonochrome decides how the public user's print, copy and print-send limits are
                ' mapped.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The user conversion needs oAppOption, while tracks and address abbreviations
                    ' are converted without it.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest

        End Function

#End Region


    End Class

End Namespace
