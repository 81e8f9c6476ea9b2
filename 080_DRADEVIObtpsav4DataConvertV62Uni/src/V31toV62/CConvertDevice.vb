' Converts device objects from the V31 data model into the V62 model. DevicetoV62 copies six
' identity fields one-to-one into a new V62 device. DataDatatoV62 builds the device data by
' handing the address abbreviations, the authentication setting, the users and the tracks to the
' per-type converters in the Address and UserAuth namespaces. Only the user conversion receives
' the application option. Both methods build and return a new object on each call and share no
' state.
#Region " Option Definitions "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports Definitions "
#End Region

Namespace V31toV62

    ''' <summary>
    ''' CConvertDevice
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region " Methods "

#Region " Device "

        ''' <summary>
        ''' Device
        ''' </summary>
        Public Shared Function DevicetoV62( _
         ByVal _Device As v3.DataObjectV31.CDevice) _
         As v4.DataObjectV62.CDevice

            ' A fresh V62 device is created here, so none of its fields are shared with the V31
            ' source object; only the six listed values are carried across.
            Dim V62 As New v4.DataObjectV62.CDevice

            'FWVersion
            V62.FWVersion = _Device.FWVersion

            'HostAddress
            V62.HostAddress = _Device.HostAddress

            'MacAddress
            V62.MacAddress = _Device.MacAddress

            'ModelName
            V62.ModelName = _Device.ModelName

            'Sysname
            V62.SysName = _Device.SysName

            'SysObjectId
            V62.SysObjectId = _Device.SysObjectId

            Return V62

        End Function

#End Region

#Region " DataData "

        ''' <summary>
        ''' DataData
        ''' </summary>
        Public Shared Function DataDatatoV62( _
         ByVal source As v3.DataObjectV31.Device.CDeviceData, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
         As v4.DataObjectV62.Device.CDeviceData

            Dim dist As New v4.DataObjectV62.Device.CDeviceData


            '>>>Address
            dist.Address = New v4.DataObjectV62.Device.CAddress
            ' Address is created on the result before this check, so a source without an address
            ' still yields an empty V62 address rather than Nothing.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dist.Address.AbbrCollection = v4.DataConvertV62.UnityToUnity.V31toV62.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If


            '>>>Authentication
            If Not source.Authentication Is Nothing Then
                ' Unlike Address, Authentication is left as Nothing on the result when the source
                ' has none.
                dist.Authentication = New v4.DataObjectV62.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate the V62 setting; ConvertItem
                ' reads the V31 setting and its nested parts without null checks, so they must be
                ' set whenever Authentication is.
                dist.Authentication.AuthSetting = v4.DataConvertV62.UnityToUnity.V31toV62.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The application option is passed only to the user converter; the address and
                    ' track converters take the source collection alone.
                    dist.Authentication.UserCollection = v4.DataConvertV62.UnityToUnity.V31toV62.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)

                End If

                ' A source collection that is Nothing is skipped, and the V62 collection keeps
                ' whatever value the new CAuthentication gave it.
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dist.Authentication.TrackCollection = v4.DataConvertV62.UnityToUnity.V31toV62.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If

            End If


            Return dist

        End Function

#End Region

#End Region

    End Class

End Namespace
