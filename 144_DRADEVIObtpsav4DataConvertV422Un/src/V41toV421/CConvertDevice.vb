' Entry points for moving a device record and its data from the v41 object model to v421.
' DeviceToV421 copies the identity fields. DataDataToV421 builds the address and authentication
' parts by handing each collection to the matching converter class, and leaves a part at its
' default when the source lacks it.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV421.Common

Namespace V41toV421
    Public Class CConvertDevice

#Region "Convert CDevice"

        ''' <summary>
        ''' Convert CDevice from v41 to v421
        ''' </summary>
        ''' <param name="_Device">CDevice from v41</param>
        ''' <returns>CDevice of v421</returns>
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV41.CDevice) As DataObjectV421.CDevice

            'Create new object
            Dim objReturn As New DataObjectV421.CDevice

            'Convert
            objReturn.FWVersion = _Device.FWVersion
            ' Identity fields are copied one to one, with no format change.
            objReturn.HostAddress = _Device.HostAddress
            objReturn.MacAddress = _Device.MacAddress
            objReturn.ModelName = _Device.ModelName
            objReturn.SysName = _Device.SysName
            objReturn.SysObjectId = _Device.SysObjectId

            Return objReturn
        End Function

#End Region

#Region "Convert CDeviceData"

        ''' <summary>
        ''' Convert CDeviceData from v41 to v421
        ''' </summary>
        ''' <param name="_DeviceData">CDeviceData from v41</param>
        ''' <returns>CDeviceData of v421</returns>
        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As DataObjectV421.Device.CDeviceData

            'Create new object
            Dim objReturn As New DataObjectV421.Device.CDeviceData

            'Convert
            With objReturn

                ' Address is created unconditionally, so the result always has a non-null Address
                ' even when the source has none. In that case its collections stay as the CAddress
                ' constructor leaves them.
                .Address = New DataObjectV421.Device.CAddress

                If Not _DeviceData.Address Is Nothing Then

                    ' Each collection is converted only when present, so a missing source
                    ' collection leaves the target's default in place instead of failing.
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then _
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

                End If

                ' Unlike Address, Authentication is only created when the source has one;
                ' otherwise it stays whatever CDeviceData sets up by default.
                If Not _DeviceData.Authentication Is Nothing Then

                    .Authentication = New DataObjectV421.Device.CAuthentication

                    ' AuthSetting is converted without a null check, so a source Authentication
                    ' must carry an AuthSetting. Passing Nothing as dest makes ConvertItem build a
                    ' fresh object.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then _
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then _
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)

                End If

            End With

            Return objReturn
        End Function

#End Region

    End Class
End Namespace
