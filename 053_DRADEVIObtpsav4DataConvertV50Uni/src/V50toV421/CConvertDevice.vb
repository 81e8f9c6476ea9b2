' Builds V421 device objects from V50 ones: DeviceToV421 copies identity fields, and
' DataDataToV421 assembles the address-book and authentication sections by handing each collection
' or setting to the matching converter class. Each collection is converted only when its source is
' present. The application option decides how a user-selectable track type is resolved during the
' authentication step.
Namespace V50toV421
    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     This class process convert object between V50 and V421.
    ''' </summary>
    '''---------------------------------------------------------------------------------------
    Public Class CConvertDevice
        '============================================================================================
        '
        '   Function        : DeviceToV421
        '   Parameter       : _Device - Device static information
        '   Return Value    : CDevice
        '   Contents        : Convert device object to V421 format
        '
        '============================================================================================
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV50.CDevice) As DataObjectV421.CDevice
            ' A new object is always returned; the source is only read, and the six identity
            ' fields are copied unchanged.
            Dim DeviceData As New DataObjectV421.CDevice()

            DeviceData.FWVersion = _Device.FWVersion
            DeviceData.HostAddress = _Device.HostAddress
            DeviceData.MacAddress = _Device.MacAddress
            DeviceData.ModelName = _Device.ModelName
            DeviceData.SysName = _Device.SysName
            DeviceData.SysObjectId = _Device.SysObjectId
            Return DeviceData
        End Function

        '============================================================================================
        '
        '   Function        : DataDataToV421
        '   Parameter       : _DeviceData - Device dynamic information
        '                   : _AppOption  - Application option to set convert parameter
        '   Return Value    : CDeviceData
        '   Contents        : Convert device data to V421 format
        '
        '============================================================================================
        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
                                                  ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                 ) As DataObjectV421.Device.CDeviceData
            ' The result always gets an Address object, even when the source has none, so callers
            ' can read DeviceData.Address without a Nothing check; Authentication, by contrast, is
            ' set only when the source has one.
            Dim DeviceData As New DataObjectV421.Device.CDeviceData()
            'Address
            DeviceData.Address = New DataObjectV421.Device.CAddress
            ' Each of the three address collections is converted independently; a missing one
            ' leaves the corresponding member of the new CAddress at whatever the constructor gave
            ' it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceData.Address.AbbrCollection = V50toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceData.Address.GroupAbbrCollection = V50toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceData.Address.ProgramKeyCollection = V50toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not _DeviceData.Authentication Is Nothing Then
                'UserAuth
                DeviceData.Authentication = New DataObjectV421.Device.CAuthentication
                ' This flag becomes IsNeedTrack in CAuthSetting.ConvertItem: when True, a V50
                ' track type of UserSelect becomes OnWithUserAuthentication, otherwise it becomes
                ' None.
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                With DeviceData.Authentication
                    ' Nothing is passed as dest, so ConvertItem creates a fresh V421 setting
                    ' rather than filling an existing one.
                    .AuthSetting = V50toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                               Nothing, bIsNeedTrack)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' Unlike the track collection, the user collection converter also receives
                        ' the whole application option.
                        .UserCollection = V50toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                                    _AppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = V50toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If
            Return DeviceData
        End Function

    End Class

End Namespace
