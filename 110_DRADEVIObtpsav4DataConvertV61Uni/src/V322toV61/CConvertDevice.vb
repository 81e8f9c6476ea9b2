' Converts device records from the V322 data objects into new V61 objects. DevicetoV61 copies six
' identity fields one to one. DataDatatoV61 builds a V61 device-data object and hands its parts to
' other converters: the address abbreviation collection, the authentication setting, and the user
' and track collections. Both functions are shared and always return a newly created object.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V322toV61
Public Class CConvertDevice

#Region "DataObject to V61"

    ''' <summary>
    ''' The fields are copied one by one with no conversion. A Nothing _Device raises a
    ''' NullReferenceException on the first read.
    ''' </summary>
    Public Shared Function DevicetoV61(ByVal _Device As DataObjectV322.CDevice) As DataObjectV61.CDevice
        Dim objDevice As New DataObjectV61.CDevice

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice
    End Function

#End Region

    ''' <summary>
    ''' デバイスデータ
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Public Shared Function DataDatatoV61(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData

        Dim dest As New DataObjectV61.Device.CDeviceData
        ' The Address container is created even when the source has no address, so the result
        ' always has a non-Nothing Address. Its AbbrCollection is only assigned when the source
        ' carries one.
        dest.Address = New DataObjectV61.Device.CAddress

        '宛先情報
        If (Not (source.Address Is Nothing)) AndAlso (Not (source.Address.AbbrCollection Is Nothing)) Then
            dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        '認証情報
        If (Not (source.Authentication Is Nothing)) Then
            dest.Authentication = New DataObjectV61.Device.CAuthentication
            With source.Authentication
                ' Passing Nothing as the ByRef destination makes ConvertItem create the V61 auth
                ' setting. The source's AuthSetting must not be Nothing, because ConvertItem reads
                ' its members without any checks.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(.AuthSetting, Nothing)

                If (Not (.UserCollection Is Nothing)) Then
                    ' User conversion receives the application options, while track conversion
                    ' below receives the monochrome flag instead.
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.UserAuth.CUser.CreateCollection(.UserCollection, oAppOption)
                End If

                If (Not (.TrackCollection Is Nothing)) Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.UserAuth.CTrack.CreateCollection(.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return dest

    End Function

End Class
End Namespace
