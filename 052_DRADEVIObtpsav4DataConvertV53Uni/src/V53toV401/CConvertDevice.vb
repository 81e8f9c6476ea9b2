' Builds v401 device objects from v53 ones. DeviceToV401 copies the device identity fields into a
' new object. DataDataToV401 builds the address-book and authentication parts, calling a per-part
' converter only for source parts that are present, and passes the application option on to the
' authentication converters.
Namespace V53toV401
    Public Class CConvertDevice
#Region "Methods"

        ''' <summary>
        ''' Convert v53 -> v401 CDevice object
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV53.CDevice) As DataObjectV401.CDevice
            Dim _Target As New DataObjectV401.CDevice

            ' The six identity fields are copied as they are, and each call returns a new object.
            _Target.FWVersion = _Device.FWVersion
            _Target.HostAddress = _Device.HostAddress
            _Target.MacAddress = _Device.MacAddress
            _Target.ModelName = _Device.ModelName
            _Target.SysName = _Device.SysName
            _Target.SysObjectId = _Device.SysObjectId
            Return _Target
        End Function

        ''' <summary>
        ''' Convert v53 -> v401 CDeviceData object
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV401.Device.CDeviceData
            Dim _Target As New DataObjectV401.Device.CDeviceData

            ' Address is created even when the source has no address data, so the result always
            ' has an Address object. Any collection whose source is Nothing is left as the new
            ' CAddress provides it.
            _Target.Address = New DataObjectV401.Device.CAddress

            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    _Target.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _Target.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _Target.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise the target keeps
            ' whatever its constructor set.
            If (Not _DeviceData.Authentication Is Nothing) Then
                _Target.Authentication = New DataObjectV401.Device.CAuthentication
                ' BulkFunctionConvertUserSelect decides how a v53 track type of "UserSelect" is
                ' mapped: True gives "OnWithUserAuthentication" and False gives "None". _AppOption
                ' must be non-null whenever authentication data is present.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a new v401 setting and return
                ' it.
                _Target.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)

                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    _Target.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    _Target.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _Target
        End Function
#End Region
    End Class
End Namespace
