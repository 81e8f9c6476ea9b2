' Converts the top-level V42 device objects into V61 ones. DevicetoV61 copies the device identity
' fields into a new object. DataDatatoV61 builds new device data and hands each address and
' authentication part to its own converter in the V42toV61 namespaces, skipping parts that are
' Nothing. The application option is passed only to user conversion, and the monochrome flag only
' to track conversion.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports DataConvertV61 = DRADEVIO.bt.psa.v4.DataConvertV61
Namespace V42toV61
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new object on each call with only these six identity fields copied; _Device must
    ''' not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV61(ByVal _Device As DataObjectV42.CDevice) As DataObjectV61.CDevice
        Dim objResult As New DataObjectV61.CDevice
        With objResult
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return objResult
    End Function
    ''' <summary>
    ''' Builds new device data section by section; each part absent in the source stays as the new
    ''' CDeviceData holds it.
    ''' </summary>
    Public Shared Function DataDatatoV61(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData
        Dim objResult As New DataObjectV61.Device.CDeviceData

        '--------------------------------------------------------------------
        'Address
        '--------------------------------------------------------------------
        objResult.Address = New DataObjectV61.Device.CAddress
        ' Address is always replaced with a new CAddress even when the source has none, so the
        ' result's Address is never Nothing; each sub-collection is converted only when its source
        ' collection exists.
        If _DeviceData.Address IsNot Nothing Then

            'Convert AbbrCollection
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ' Each address collection has its own converter; abbreviations go through
                ' CreateCollection, while group entries and program keys go through Convert.
                objResult.Address.AbbrCollection = DataConvertV61.UnityToUnity.V42toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'Convert GroupAbbr
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objResult.Address.GroupAbbrCollection = DataConvertV61.UnityToUnity.V42toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'Convert ProgramKey
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objResult.Address.ProgramKeyCollection = DataConvertV61.UnityToUnity.V42toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        '--------------------------------------------------------------------
        'UserAuth
        '--------------------------------------------------------------------
        'new PDL(6)
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has one. AuthSetting
            ' is then converted with Nothing as the destination, so a new setting is built, and
            ' the source AuthSetting must exist because it is not checked.
            objResult.Authentication = New DataObjectV61.Device.CAuthentication

            'Convert AuthSetting
            objResult.Authentication.AuthSetting = DataConvertV61.UnityToUnity.V42toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            'Convert UserCollection
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The application option is used only for user conversion.
                objResult.Authentication.UserCollection = DataConvertV61.UnityToUnity.V42toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            'Convert TrackCollection
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' IsMonochrome reaches only the track conversion.
                objResult.Authentication.TrackCollection = DataConvertV61.UnityToUnity.V42toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return objResult
    End Function
End Class
End Namespace
