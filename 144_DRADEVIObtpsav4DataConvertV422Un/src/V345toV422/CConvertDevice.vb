' Top-level entry points that turn V345 device objects into V422 ones. DeviceToV422 copies the
' identity fields of a device. DataDataToV422 builds a new device data object and delegates the
' address book, group, program key, authentication setting, user and track data to the converter
' classes in the Address and UserAuth namespaces. Sections absent from the source are skipped, so
' their V422 counterparts keep whatever the newly created objects start with.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV422.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV422.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV422.UserAuth

Namespace V345toV422
''' <summary>
''' Unity→Unityコンバートクラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice


    '--------------------------------------------------------------
    '機能：CDevice変換処理
    '引数：CDevice
    '戻値：CDevice
    '備考：
    '--------------------------------------------------------------
    Public Shared Function DeviceToV422(ByVal _Device As DataObjectV345.CDevice) As DataObjectV422.CDevice
        ' Only the six identity fields below are carried over; every other property of the new
        ' device keeps its initial value.
        Dim ReturnDevice As New DataObjectV422.CDevice

        '機器基本情報
        ReturnDevice.FWVersion = _Device.FWVersion
        ReturnDevice.HostAddress = _Device.HostAddress
        ReturnDevice.MacAddress = _Device.MacAddress
        ReturnDevice.ModelName = _Device.ModelName
        ReturnDevice.SysName = _Device.SysName
        ReturnDevice.SysObjectId = _Device.SysObjectId

        Return ReturnDevice
    End Function

    '--------------------------------------------------------------
    '機能：CDeviceData変換処理
    '引数：CDeviceData
    '戻値：CDeviceData
    '備考：
    '--------------------------------------------------------------
    Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV345.Device.CDeviceData) As DataObjectV422.Device.CDeviceData

        Dim ReturnDeviceData As New DataObjectV422.Device.CDeviceData

        'Address   
        ReturnDeviceData.Address = New DataObjectV422.Device.CAddress
        ' Address is created unconditionally just above, so the result always has one even when
        ' the source has none; each of the three collections is converted only when it is present
        ' in the source.
        If (Not _DeviceData.Address Is Nothing) = True Then
            'Address Book
            If (Not _DeviceData.Address.AbbrCollection Is Nothing) = True Then
                ReturnDeviceData.Address.AbbrCollection _
                        = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'address group
            If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) = True Then
                ReturnDeviceData.Address.GroupAbbrCollection _
                        = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'Program
            If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) = True Then
                ReturnDeviceData.Address.ProgramKeyCollection _
                        = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If (Not _DeviceData.Authentication Is Nothing) = True Then
            ' Unlike Address, Authentication is created only when the source has it. Its
            ' AuthSetting is converted by passing Nothing as dest, so ConvertItem builds a fresh
            ' object; source AuthSetting is not tested for Nothing here, so it must be present
            ' whenever Authentication is.
            ReturnDeviceData.Authentication = New DataObjectV422.Device.CAuthentication
            'auth setting
            ReturnDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            'user list
            If (Not _DeviceData.Authentication.UserCollection Is Nothing) = True Then
                ReturnDeviceData.Authentication.UserCollection _
                        = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
            End If
            'track list
            If (Not _DeviceData.Authentication.TrackCollection Is Nothing) = True Then
                ReturnDeviceData.Authentication.TrackCollection _
                        = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return ReturnDeviceData
    End Function
End Class
End Namespace
