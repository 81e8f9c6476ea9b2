' Provides entry points that turn V55 device records into V60 records. DevicetoV60 copies the
' device identity fields. DataDatatoV60 builds the V60 device data by passing each V55 part that
' is present to its converter: abbreviations, group abbreviations and program keys under Address,
' and the auth setting, users and tracks under Authentication. The app option and the monochrome
' flag are passed down to the user and track converters. One app option value also decides how the
' auth setting converter resolves a user-select track type.
Namespace V55toV60

    ''' <summary>
    ''' Entry point that turns V55 device objects into V60 ones.
    ''' </summary>
    Public Class CConvertDevice

        '''************************************************************************************
        ''' <summary>
        ''' V55→V60への変換
        ''' </summary>
        ''' <param name="_Device">V55データ</param>
        ''' <returns>V60データ</returns>
        ''' <remarks></remarks>
        '''************************************************************************************
        Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice

            ' Only these six identity fields are copied; every other V60 CDevice member keeps its
            ' constructor value.
            Dim _returnValue As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            With _returnValue
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _returnValue

        End Function

        '''************************************************************************************
        ''' <summary>
        ''' V55→V60への変換
        ''' </summary>
        ''' <param name="_DeviceData">V55データ</param>
        ''' <returns>V60データ</returns>
        ''' <remarks></remarks>
        '''************************************************************************************
        Public Shared Function DataDatatoV60(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
            ''' Device Data
            Dim _returnValue As New DataObjectV60.Device.CDeviceData
            '' Address
            ''
            _returnValue.Address = New DataObjectV60.Device.CAddress
            'N4.0-119
            Dim isUseConvertBulkUserSelect As Boolean
            '↑追加↑
            '' AddressBook
            If _DeviceData.Address IsNot Nothing Then
                ' The V60 Address object is created even when the source has no Address. Each
                ' collection stays at its constructor value when the matching source collection is
                ' Nothing.
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _returnValue.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                '' GroupAbbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _returnValue.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                '' ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _returnValue.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '' Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the V60 member
                ' keeps what the CDeviceData constructor gave it. The
                ' BulkFunctionConvertUserSelect option read next becomes IsNeedTrack for
                ' CAuthSetting.ConvertItem. That converter turns a "UserSelect" track type into
                ' "OnWithUserAuthentication" when the option is True and "None" when it is False.
                ' The auth setting is converted with a Nothing dest, so a new V60 object is made
                ' for it.
                _returnValue.Authentication = New DataObjectV60.Device.CAuthentication
                'N4.0-119
                isUseConvertBulkUserSelect = _AppOption.BulkFunctionConvertUserSelect
                '↑追加↑
                '' AuthSetting
                _returnValue.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isUseConvertBulkUserSelect)
                '' UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users receive both the app option and the monochrome flag.
                    _returnValue.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                '' TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Tracks receive only the monochrome flag, not the app option.
                    _returnValue.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _returnValue

        End Function

    End Class

End Namespace
