' Converts device identity and device data objects from the V31 data model to the V61 model.
' DevicetoV61 copies the identifying properties into a new V61 device. DataDatatoV61 builds the
' device data by handing address abbreviations, authentication settings, users and tracks to the
' matching V31toV61 converters, and it converts only the parts the source actually has.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V31toV61
#Region " Device "

    Public Class CConvertDevice


#Region " public "

        ''' <summary>
        ''' データ移送機能ダイアログ用設定値取得(Data設定値)
        ''' </summary>
        ''' <param name="_Device">取得元</param>
        ''' <returns>デバイス</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV61(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV61.CDevice

            ' _Device must not be Nothing, and only these six properties are carried over into the
            ' new V61 device.
            Dim objV61Device As New v4.DataObjectV61.CDevice

            objV61Device.FWVersion = _Device.FWVersion
            objV61Device.HostAddress = _Device.HostAddress
            objV61Device.MacAddress = _Device.MacAddress
            objV61Device.ModelName = _Device.ModelName
            objV61Device.SysName = _Device.SysName
            objV61Device.SysObjectId = _Device.SysObjectId


            Return objV61Device
        End Function

        ''' <summary>
        ''' データ移送機能ダイアログ用設定値取得(Data設定値)
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <returns>デバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV61(ByVal source As v3.DataObjectV31.Device.CDeviceData, _
                                       ByVal oAppOption As CAppOption) As v4.DataObjectV61.Device.CDeviceData

            Dim objV61DeviceData As New v4.DataObjectV61.Device.CDeviceData

            ' The result always gets an Address object, even when the source has no Address.
            ' AbbrCollection is filled only when the source has both an Address and its
            ' collection.
            objV61DeviceData.Address = New v4.DataObjectV61.Device.CAddress
            If (Not (source.Address) Is Nothing) AndAlso (Not (source.Address.AbbrCollection) Is Nothing) Then
                objV61DeviceData.Address.AbbrCollection = v4.DataConvertV61.UnityToUnity.V31toV61.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' When the source has no Authentication, the V61 Authentication is left as the new
            ' object set it.
            If Not (source.Authentication Is Nothing) Then
                objV61DeviceData.Authentication = New v4.DataObjectV61.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create a fresh setting. The source
                ' AuthSetting must exist, because ConvertItem reads it without a check.
                objV61DeviceData.Authentication.AuthSetting = v4.DataConvertV61.UnityToUnity.V31toV61.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    ' The user conversion is the only step here that receives oAppOption.
                    objV61DeviceData.Authentication.UserCollection = v4.DataConvertV61.UnityToUnity.V31toV61.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, _
                                                                                                                                              oAppOption)
                End If
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    objV61DeviceData.Authentication.TrackCollection = v4.DataConvertV61.UnityToUnity.V31toV61.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If


            Return objV61DeviceData
        End Function


#End Region

    End Class

#End Region

End Namespace
