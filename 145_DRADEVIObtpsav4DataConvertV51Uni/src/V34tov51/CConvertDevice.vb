' Builds v51 device objects from v34 ones. DeviceTov51 copies the six identity fields one to one.
' DataDataTov51 rebuilds the address and authentication parts by handing each piece to its own
' converter class and assembling the results into a new v51 device-data object.
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2

Namespace V34tov51
Public Class CConvertDevice

#Region "CDevice/CData Tov51"
    ''' <summary>
    ''' Copies the identity fields straight across with no conversion, into a new object each call;
    ''' the source must not be Nothing.
    ''' </summary>
    Overloads Public Shared Function DeviceTov51(ByVal _Device As DataObjectV34.CDevice) As DataObjectV51.CDevice
        Dim objDevice As New DataObjectV51.CDevice
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId
        Return objDevice
    End Function

    Overloads Public Shared Function DataDataTov51(ByVal source As DataObjectV34.Device.CDeviceData, _
                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV51.Device.CDeviceData
        ' The result always gets a new Address object, even when the source has none, while
        ' Authentication is only assigned when the source has one.
        Dim objDiveiceData As New DataObjectV51.Device.CDeviceData

        'Address
        objDiveiceData.Address = New DataObjectV51.Device.CAddress
        If Not source.Address Is Nothing AndAlso _
        Not source.Address.AbbrCollection Is Nothing Then
            objDiveiceData.Address.AbbrCollection = DataConvertV51.UnityToUnity.V34tov51.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        'Authentication
        If Not source.Authentication Is Nothing Then
            objDiveiceData.Authentication = New DataObjectV51.Device.CAuthentication
            ' Passing Nothing as dest makes CAuthSetting.ConvertItem create the v51 setting
            ' itself; source.Authentication.AuthSetting must be set, because ConvertItem reads its
            ' members without Nothing checks.
            objDiveiceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, _
                                                                                         Nothing)
            ' User and track collections are converted only when present, and oAppOption is passed
            ' to the user converter alone.
            If Not source.Authentication.UserCollection Is Nothing Then
                objDiveiceData.Authentication.UserCollection = _
                DataConvertV51.UnityToUnity.V34tov51.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                objDiveiceData.Authentication.TrackCollection = _
                                                DataConvertV51.UnityToUnity.V34tov51.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        Return objDiveiceData
    End Function
#End Region

End Class
End Namespace
