' Converts the older device data set into the newer one by building new objects and copying values
' across. DevicetoV611 copies six identification fields one to one. DataDatatoV611 assembles the
' device data: it always creates an Address, and hands the nested collections and the
' authentication setting to the converters in the Address and UserAuth namespaces. The application
' option is passed only to the user collection conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V32toV611.UserAuth

Namespace V32toV611

''' <summary>
''' Deviceクラス 変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス
    ''' </summary>
    ''' <param name="_Device">旧データセットDeviceオブジェクト</param>
    ''' <returns>新データセットDeviceオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV611(ByVal _Device As psa.v3.DataObjectV32.CDevice) As DataObjectV611.CDevice
        ' A new object is always returned and the source is only read, so a Nothing _Device throws
        ' NullReferenceException at the first property read.
        Dim objDevice As New DataObjectV611.CDevice()

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice

    End Function

    ''' <summary>
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス
    ''' </summary>
    ''' <param name="source">旧データセット</param>
    ''' <returns>新データセット</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV611(ByVal source As v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV611.Device.CDeviceData
        Dim dest As New DataObjectV611.Device.CDeviceData

        'Device ==========================================
        'Address
        dest.Address = New DataObjectV611.Device.CAddress
        ' Address is created even when the source has none, so callers always get a non-Nothing
        ' Address; its AbbrCollection is set only when the source supplies one.
        If Not (source.Address Is Nothing) Then
            If Not (source.Address.AbbrCollection Is Nothing) Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        ' Unlike Address, Authentication stays unset on dest when the source has none, and then
        ' none of its parts are converted.
        If Not source.Authentication Is Nothing Then
            ' Authentication
            dest.Authentication = New DataObjectV611.Device.CAuthentication
            'AuthSetting
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            'UserCollection
            If Not (source.Authentication.UserCollection Is Nothing) Then
                ' The user collection conversion is the only one here that receives oAppOption.
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            'TrackCollection
            If Not (source.Authentication.TrackCollection Is Nothing) Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If

        End If

        Return dest

    End Function

End Class
End Namespace
