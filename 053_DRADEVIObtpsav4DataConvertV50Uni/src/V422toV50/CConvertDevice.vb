' Maps device identity and device data from the V42.2 object model into new V50 objects.
' DeviceToV50 copies six identification fields into a fresh device. DataDataToV50 always creates
' an address container and fills its abbreviation, group and program key collections through the
' Address converters, but only for the collections the source has. It builds the authentication
' part only when the source has one, and delegates the setting, users and tracks to the UserAuth
' converters. The application option is passed only to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

Namespace V422toV50
    ''' <summary>
    ''' Converter for CDevice and related class from V42.2 to V50.
    ''' </summary>
    ''' <remarks>
    ''' See class detail.
    ''' </remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice

            Dim objDevice As DataObjectV50.CDevice

            ' A new V50 device is created on each call; the source is only read.
            objDevice = New DataObjectV50.CDevice()

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            ' Assigning to the function name sets the value that the function returns.
            DeviceToV50 = objDevice
        End Function

        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                      ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

            ' Both results are new objects, and any part the source lacks stays as the V50
            ' constructor leaves it.
            Dim objDeviceData As New DataObjectV50.Device.CDeviceData()

            '----------------------------------------ADDRESS-------------------------------------------
            objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAddress()

            ' The address container above is created even when the source has none, so the result
            ' always has a non-Nothing Address, and only the collections present in the source are
            ' converted into it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection _
                                                                                    )
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection _
                                                                                    )
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection _
                                                                                        )
                End If

            End If
            '----------------------------------------Authentication-------------------------------------------
            If Not _DeviceData.Authentication Is Nothing Then

                ' The result gets an Authentication only when the source has one; otherwise it
                ' keeps whatever the V50 constructor gives.
                objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem build a new setting, which it returns.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user conversion is the only call here that receives the application
                    ' option.
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection _
                            , oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection _
                                                                               )
                End If
            End If
            DataDataToV50 = objDeviceData
        End Function

    End Class
End Namespace
