' Builds V50 device objects from their V345 equivalents. DeviceToV50 copies the device identity
' fields. DataDataToV50 assembles the address and authentication data by handing each part to its
' converter in the Address and UserAuth namespaces.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V345toV50
    ''' <summary>
    ''' convert from unity-V345 to V50
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' get MFP module information
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As DataObjectV345.CDevice) As DataObjectV50.CDevice
            ' Six identity fields are copied as they are, and every other V50 field keeps the
            ' value its constructor gives it.
            Dim objDv50 As New DataObjectV50.CDevice
            objDv50.FWVersion = _Device.FWVersion
            objDv50.HostAddress = _Device.HostAddress
            objDv50.MacAddress = _Device.MacAddress
            objDv50.ModelName = _Device.ModelName
            objDv50.SysName = _Device.SysName
            objDv50.SysObjectId = _Device.SysObjectId
            Return objDv50
        End Function

        ''' <summary>
        ''' get Device information
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV345.Device.CDeviceData _
                                             , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          ) As DataObjectV50.Device.CDeviceData
            ' Address is created even when the source has none, so the result's Address is never
            ' Nothing. Each of its collections is set only when the matching source collection
            ' exists.
            Dim objDv50 As New DataObjectV50.Device.CDeviceData()
            objDv50.Address = New DataObjectV50.Device.CAddress()
            'abbrCollection, groupAbbrCollection, programKeyCollection
            If Not _DeviceData.Address Is Nothing Then
                With _DeviceData.Address
                    If Not .AbbrCollection Is Nothing Then
                        objDv50.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not .GroupAbbrCollection Is Nothing Then
                        objDv50.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not .ProgramKeyCollection Is Nothing Then
                        objDv50.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End With
            End If
            ' Unlike Address, Authentication is left unset when the source has none.
            If Not _DeviceData.Authentication Is Nothing Then
                objDv50.Authentication = New DataObjectV50.Device.CAuthentication()
                ' AuthSetting is converted with no null check, so a source Authentication must
                ' carry one. Passing Nothing as dest makes the converter build a new V50 object.
                With objDv50.Authentication
                    'AuthSettingはシンプルなObjectだがこのように記載
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                       _DeviceData.Authentication.AuthSetting, _
                       Nothing)
                    'CUser, CTrack
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' The user collection is the only conversion here that receives the
                        ' application options.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If
            Return objDv50
        End Function

    End Class
End Namespace
