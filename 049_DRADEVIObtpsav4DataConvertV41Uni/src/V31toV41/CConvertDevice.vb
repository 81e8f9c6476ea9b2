' Converts v3.1 device data objects into their v4.1 counterparts by creating new v4 objects and
' copying values into them. DeviceToV41 copies the device's identifying fields one to one.
' DataDataToV41 assembles the address and authentication parts by passing each sub-object to the
' matching Address or UserAuth converter. Neither method changes its source.
Imports System

Imports v4DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports v3DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.Common

Namespace V31toV41
    ''' <summary>
    ''' CDeviceクラスのコンバートメソッドを提供するクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceクラスのコンバートメソッドを提供する
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            ' Each of the six properties is assigned directly from the source. A Nothing _Device
            ' raises NullReferenceException on the first read.
            Dim data As New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

            data.FWVersion = _Device.FWVersion
            data.HostAddress = _Device.HostAddress
            data.MacAddress = _Device.MacAddress
            data.ModelName = _Device.ModelName
            data.SysName = _Device.SysName
            data.SysObjectId = _Device.SysObjectId


            Return data
        End Function
    
        ''' <summary>
        ''' CDeviceDataクラスのコンバートメソッドを提供する
        ''' </summary>
        ''' <param name="source">CDeviceData</param>
        ''' <returns>CDeviceData</returns>
        Public Shared Function DataDataToV41(ByVal source As v3DataObjectV31.CDeviceData) As v4DataObjectV41.CDeviceData

            Dim data As New v4DataObjectV41.CDeviceData

            ' An empty address container is attached even when the source has no address, so
            ' callers can always read data.Address. Only the abbreviation collection depends on
            ' the source.
            Dim _abbr As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress
            data.Address = _abbr
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    data.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'UserAuth.CAuthSettingクラス
            If source.Authentication IsNot Nothing Then

                ' Authentication is left unset when the source has none. Passing Nothing as dest
                ' makes CAuthSetting.ConvertItem create the v4 setting itself.
                ' source.Authentication.AuthSetting must not be Nothing, because ConvertItem reads
                ' its fields without a check.
                data.Authentication = New v4DataObjectV41.CAuthentication
                data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return data
        End Function
    End Class
End Namespace
