' Converts the top-level V50 device objects into V5211 ones. Devicetov5211 copies the device
' identity fields. DataDatatov5211 builds the device data by handing the address and user
' authentication parts to per-type converters in the Address and UserAuth namespaces. The
' application options and monochrome flag are passed through to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports Plugin2DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Plugin11DataObject = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V50tov5211
    Public Class CConvertDevice


        Public Shared Function Devicetov5211(ByVal _Device As Plugin2DataObject.CDevice) As Plugin11DataObject.CDevice

            ' Only these six fields are carried over. Any other member of the new CDevice keeps
            ' the value its constructor gives it.
            Dim Device As New Plugin11DataObject.CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device

        End Function
        ''' <summary>
        ''' IsMonochrome and oAppOption are only forwarded to the user and track converters. Nothing
        ''' else in this method reads them.
        ''' </summary>
        Public Shared Function DataDatatov5211(ByVal _DeviceData As Plugin2DataObject.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Plugin11DataObject.Device.CDeviceData

            Dim DeviceDataDestination As New Plugin11DataObject.Device.CDeviceData

            'Address 
            DeviceDataDestination.Address = New Plugin11DataObject.Device.CAddress
            ' The destination Address object is created before this check, so the result's Address
            ' is never Nothing, even when the source has none. Each sub-collection is converted
            ' only when present in the source.
            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceDataDestination.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceDataDestination.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceDataDestination.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset on the result when the source has none.
            If Not _DeviceData.Authentication Is Nothing Then

                DeviceDataDestination.Authentication = New Plugin11DataObject.Device.CAuthentication
                With DeviceDataDestination.Authentication
                    ' Passing Nothing as dest makes ConvertItem allocate a fresh V5211
                    ' CAuthSetting. The source AuthSetting has no null check here and is
                    ' dereferenced inside ConvertItem.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With

            End If

            Return DeviceDataDestination
        End Function

    End Class


End Namespace
