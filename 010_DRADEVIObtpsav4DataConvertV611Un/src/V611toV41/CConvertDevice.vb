' Builds V41 device objects from V611 ones. DeviceToV41 copies the device's identifying fields.
' DataDataToV41 assembles the device data by passing the address book and user authentication
' parts to the per-area converters and skips any part the source leaves as Nothing. The AppOption
' passed in is forwarded to the authentication and user converters.
Imports DradeVio.Bt.Psa.V4
Imports DradeVio.Bt.Psa.V4.DataObjectV611

Namespace V611toV41
Public Class CConvertDevice

#Region " Device "

    ''' <summary>
    '''  デバイス情報
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

        ' Always returns a new V41 object, and only these six identity fields are copied.
        Dim retDevice As New DataObjectV41.CDevice

        With retDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return retDevice
    End Function

    ''' <summary>
    '''   Device情報　設定値
    ''' </summary>
    Public Shared Function DataDataToV41(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
        Dim retDeviceData As New DataObjectV41.Device.CDeviceData

        With retDeviceData
            'アドレス帳
            .Address = New DataObjectV41.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = DataConvertV611.UnityToUnity.V611toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .Address.GroupAbbrCollection = DataConvertV611.UnityToUnity.V611toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .Address.ProgramKeyCollection = DataConvertV611.UnityToUnity.V611toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'ユーザ認証情報
        If Not _DeviceData.Authentication Is Nothing Then
            .Authentication = New DataObjectV41.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a new setting.
            ' BulkFunctionConvertUserSelect becomes its IsNeedTrack argument, which decides what a
            ' UserSelect track type turns into.
            .Authentication.AuthSetting = DataConvertV611.UnityToUnity.V611toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                .Authentication.UserCollection = DataConvertV611.UnityToUnity.V611toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                .Authentication.TrackCollection = DataConvertV611.UnityToUnity.V611toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        End With

        Return retDeviceData

    End Function



#End Region

#Region " DeviceSetting "


#End Region

End Class
End Namespace
