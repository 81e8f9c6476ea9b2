Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV41.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV41.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV41.Admin


Namespace V72toV41
''' <summary>
''' An class provide conversion 'CDevice' from V72 to V41.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' Conversion 'CDevice' from V72 to V41.
    ''' </summary>
    ''' <param name="_Device">The source object. Cannot be null.</param>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function DeviceToV41(ByVal _Device As DataObjectV72.CDevice) As DataObjectV41.CDevice
        ' Always builds a new V41 device. Only these six identity fields carry over.
        Dim objV41Device As New DataObjectV41.CDevice
        With objV41Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return objV41Device
    End Function

    ''' <summary>
    ''' Conversion 'CDeviceData' from V72 to V41.
    ''' </summary>
    ''' <param name="_DeviceData">The source object. Cannot be null.</param>
    ''' <param name="_AppOption">The device option object. Cannot be null.</param>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV41.Device.CDeviceData
        Dim objV41MIData As DataObjectV41.Device.CDeviceData = New DataObjectV41.Device.CDeviceData()

        ' Address is always created, even when the source has none, so the result's Address is
        ' never Nothing. A missing source collection leaves that collection as the new V41
        ' CAddress has it.
        objV41MIData.Address = New DataObjectV41.Device.CAddress()
        If (_DeviceData.Address IsNot Nothing) Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objV41MIData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objV41MIData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objV41MIData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has one. Otherwise it stays as the new
        ' CDeviceData has it.
        If (_DeviceData.Authentication IsNot Nothing) Then
            objV41MIData.Authentication = New DataObjectV41.Device.CAuthentication()
            ' This option decides how a "UserSelect" track type is resolved: True gives
            ' "OnWithUserAuthentication", False gives "None".
            Dim convertUserMode As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing makes a fresh V41 setting. The source AuthSetting must not be
            ' Nothing.
            objV41MIData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, convertUserMode)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                objV41MIData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            ' Add authentication track data
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objV41MIData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return objV41MIData
    End Function

End Class
End Namespace
