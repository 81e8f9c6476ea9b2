' Converts V34 device objects into new V41 objects, copying simple fields directly and handing
' each nested area to its own converter in the UnityToUnity.V34toV41 namespaces. DeviceToV41
' covers the device identity. DataDataToV41 assembles the device parameter data from the address
' abbreviation collection and the user authentication parts.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Parts
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Parts
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Support.Parts

Namespace V34toV41

    ''' <summary>
    ''' 機器情報 V34-V41変換クラス。
    ''' </summary>
    Public Class CConvertDevice

#Region "DeviceToV41 - V34からV41への変換を実施する。"
        ''' <summary>
        ''' Produces a fresh V41 device with the same firmware version, host and MAC addresses,
        ''' model name, system name and system object ID. The source must not be Nothing, since its
        ''' members are read without a check.
        ''' </summary>
        Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

            Dim dstDevice As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            dstDevice = New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            dstDevice.FWVersion = _Device.FWVersion
            dstDevice.HostAddress = _Device.HostAddress
            dstDevice.MacAddress = _Device.MacAddress
            dstDevice.ModelName = _Device.ModelName
            dstDevice.SysName = _Device.SysName
            dstDevice.SysObjectId = _Device.SysObjectId


            Return dstDevice
        End Function
#End Region ' DeviceToV41

#Region "DataDataToV41"
        Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            Dim data As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData

            '''''''''''''''''''''''''''''''''''''''''''''''''
            '##デバイスパラメータ部
            '  アドレス帳
            '''''''''''''''''''''''''''''''''''''''''''''''''
            data.Address = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress()
            ' An empty V41 address object is attached just above in every case, so the result has
            ' a non-null Address even when the V34 data has no address or no abbreviation
            ' collection.
            If (source.Address IsNot Nothing) Then
                If (source.Address.AbbrCollection IsNot Nothing) Then
                    data.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV41.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If


#Region "ユーザ認証情報"
            ' Authentication is built only when the source has it; otherwise this method leaves it
            ' unassigned. Passing Nothing as the destination makes ConvertItem allocate a new V41
            ' setting. ConvertItem reads the source setting's members unchecked, so AuthSetting
            ' must be present whenever Authentication is.
            If (source.Authentication IsNot Nothing) Then
                data.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAuthentication()
                data.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV41.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    data.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    data.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
#End Region
            Return data
        End Function
#End Region
    End Class
End Namespace
