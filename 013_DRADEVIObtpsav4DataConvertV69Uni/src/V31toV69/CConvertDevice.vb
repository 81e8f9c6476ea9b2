Namespace V31toV69

''' <summary>
''' Classes name：CConvertDevice
''' Description：Device data convert
''' Create User: v4 Developer Team
''' Create Date: June 19, 2012
''' Change History：
'''     2012/01/06
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice
    ''' <summary>
    ''' Function name: DevicetoV69
    ''' Description：change CDevice
    ''' Create User: v4 Developer Team
    ''' Create Date: June 19, 2012
    ''' Change History：
    '''     2012/01/06
    ''' <b> Modified at 1.01.07 </b> 
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
        ' Only these six identity fields are carried over; any other V31 device field is dropped.
        ' A Nothing _Device throws on the first read.
        Dim DeviceV69 As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
        With DeviceV69
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return DeviceV69
    End Function
    ''' <summary>
    ''' Function name: DataDatatoV69
    ''' Description：Support Data convert
    ''' Create User: v4 Developer Team
    ''' Create Date: June 19, 2012
    ''' Change History：
    '''     2012/01/06
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV69(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
        Dim devicedatav69 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
        ' Address is always created, so callers get a non-null Address even when the source has
        ' none. AbbrCollection is set only when the source has one.
        devicedatav69.Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress()
        '************************************************Address info*********************************************************
        If (Not source.Address Is Nothing) Then
            If (Not source.Address.AbbrCollection Is Nothing) Then
                devicedatav69.Address.AbbrCollection = DataConvertV69.UnityToUnity.V31toV69.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        '************************************************Authencation info*********************************************************
        If Not source.Authentication Is Nothing Then
            ' Authentication is created only when the source has one; otherwise it stays as the
            ' new CDeviceData left it.
            devicedatav69.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication

            ' Passing Nothing makes ConvertItem build a fresh setting. ConvertItem reads
            ' source.AuthSetting without a check, so it must not be Nothing here.
            devicedatav69.Authentication.AuthSetting = DataConvertV69.UnityToUnity.V31toV69.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                ' Only the user conversion takes oAppOption.
                devicedatav69.Authentication.UserCollection = DataConvertV69.UnityToUnity.V31toV69.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If Not source.Authentication.TrackCollection Is Nothing Then
                devicedatav69.Authentication.TrackCollection = DataConvertV69.UnityToUnity.V31toV69.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return devicedatav69
    End Function

End Class
End Namespace
