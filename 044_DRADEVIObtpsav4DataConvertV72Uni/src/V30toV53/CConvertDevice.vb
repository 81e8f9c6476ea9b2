' Builds the v5.3 device objects from their v3 counterparts. DevicetoV53 copies the device
' identity, and DataDatatoV53 assembles the address and authentication data by handing each
' collection to the matching V30toV53 converter.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV53

Namespace V30toV53
    ''' <summary>
    ''' Class CConvertDevice
    ''' </summary>
    Public Class CConvertDevice
#Region "Public Method"

        ''' <summary>
        ''' 構成情報データをV53に変換する
        ''' </summary>
        ''' <param name="_Device">機器の基本情報（変換元）</param>
        ''' <returns>CDevice（変換後）</returns>
        Public Shared Function DevicetoV53(ByVal _Device As psa.v3.DataObjectV30.CDevice) As DataObjectV53.CDevice
            ' Only these six identity fields are copied; every other member keeps whatever a new
            ' v5.3 CDevice starts with.
            Dim objDeviceV53 As New DataObjectV53.CDevice

            objDeviceV53.FWVersion = _Device.FWVersion
            objDeviceV53.HostAddress = _Device.HostAddress
            objDeviceV53.MacAddress = _Device.MacAddress
            objDeviceV53.ModelName = _Device.ModelName
            objDeviceV53.SysName = _Device.SysName
            objDeviceV53.SysObjectId = _Device.SysObjectId

            Return objDeviceV53
        End Function

        ''' <summary>
        ''' データをCDeviceDataに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        Public Shared Function DataDatatoV53(ByVal source As psa.v3.DataObjectV30.Device.CDeviceData, _
                                                    ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                       ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            'Address
            Dim objDeviceData As New DataObjectV53.Device.CDeviceData
            ' Address is created even when the source has none, so the result always has an
            ' address object. Its AbbrCollection is only set when the source supplies one.
            objDeviceData.Address = New DataObjectV53.Device.CAddress

            If source.Address IsNot Nothing AndAlso _
                                source.Address.AbbrCollection IsNot Nothing Then
                ' CreateCollection drops abbreviation entries whose send mode reports
                ' NotRegistered.
                objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If source.Authentication IsNot Nothing Then
                ' Authentication exists on the result only when the source has it.
                objDeviceData.Authentication = New DataObjectV53.Device.CAuthentication

                ' AuthSetting is converted without a Nothing check at this level. IsMonochrome is
                ' used only here, and oAppOption only by the user conversion.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                If source.Authentication.UserCollection IsNot Nothing Then
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return objDeviceData

        End Function

#End Region

    End Class

End Namespace
