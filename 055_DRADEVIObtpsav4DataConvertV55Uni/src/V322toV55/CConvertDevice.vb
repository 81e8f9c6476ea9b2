' Converts device data from the V3.22 data objects into the V5.5 data objects. DevicetoV55 copies
' the identifying fields of a device into a new V5.5 device. DataDatatoV55 builds a new V5.5
' device-data object and hands its address book and authentication parts to the converters under
' V322toV55. Those converters each return newly built V5.5 objects, so the source is only read.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V322toV55
    Public Class CConvertDevice
        ''' <summary>構成データにコンバート</summary>
        ''' <param name="_Device">Viewer定義の構成データ(V3.22以下)</param>
        ''' <returns>コンバート後の構成データ(V5.0以降)</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV55(ByVal _Device As V322.CDevice) As V55.CDevice
            ' Each call builds a fresh V5.5 device and copies six fields across unchanged:
            ' firmware version, host address, MAC address, model name, system name and system
            ' object id.
            Dim ConvDevice As New V55.CDevice
            With ConvDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            ' The result is returned by assigning to the function name, which has the same effect
            ' as a Return statement.
            DevicetoV55 = ConvDevice
        End Function

        ''' <summary>構成データにコンバート</summary>
        ''' <param name="source">Viewer定義の構成データ</param>
        ''' <returns>コンバート後の構成データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV55(ByVal source As V322.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean _
                                             ) As V55.Device.CDeviceData

            ' The result is always a new object. Parts that are missing in the source stay at
            ' whatever the V5.5 constructor gives them.
            Dim cnvDeviceData As New V55.Device.CDeviceData
            With cnvDeviceData

                '********************************************************************************
                ' Address
                '********************************************************************************
                .Address = New V55.Device.CAddress
                ' An empty V5.5 address object is always created, even when the source has no
                ' address. The abbreviation collection is converted only when both the address and
                ' its collection exist.
                If Not source.Address Is Nothing AndAlso _
                   Not source.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = V322toV55.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                '*****************************************************************************************************
                'Authentication
                '*****************************************************************************************************
                If Not source.Authentication Is Nothing Then
                    ' The V5.5 authentication part is created only when the source has one.
                    ' Otherwise the result keeps its default Authentication.
                    .Authentication = New V55.Device.CAuthentication
                    ' Nothing is passed as the destination, so ConvertItem creates and fills a new
                    ' V5.5 authentication setting.
                    .Authentication.AuthSetting = V322toV55.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, _
                                                                                              Nothing)

                    If Not source.Authentication.UserCollection Is Nothing Then
                        ' The app option goes only to the user conversion, and the monochrome flag
                        ' only to the track conversion. Each collection is converted only when it
                        ' exists in the source.
                        .Authentication.UserCollection = V322toV55.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = V322toV55.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                    End If

                End If
            End With

            Return cnvDeviceData
        End Function
    End Class
End Namespace
