' Converts top-level V54 device objects into V66 ones. DevicetoV66 copies the device identity
' fields. DataDatatoV66 builds the V66 device data by passing each address and authentication part
' to its own converter class, along with the app option and the monochrome flag those converters
' take.
Namespace V54toV66
    '------------------------------------------------------------------------------
    ' クラス名     ：Device/CConvertDevice
    ' 機能         ：Device オブジェクトの変換クラス
    '------------------------------------------------------------------------------
    Public Class CConvertDevice

#Region "Functions"

        ''------------------------------------------------------------------------------
        '' 機能         ：Device の とり出し
        '' 返り値       ：変換後のオブジェクト
        '' 機能説明     ：Device オブジェクトの内容の変換
        '' 備考         ：
        ''------------------------------------------------------------------------------
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV54.CDevice) As DataObjectV66.CDevice

            ' A new V66 device is always returned, and only the six identity values below are
            ' carried over into it.
            Dim retVal As DataObjectV66.CDevice = New DataObjectV66.CDevice

            retVal.FWVersion = _Device.FWVersion
            retVal.HostAddress = _Device.HostAddress
            retVal.MacAddress = _Device.MacAddress
            retVal.ModelName = _Device.ModelName
            retVal.SysName = _Device.SysName
            retVal.SysObjectId = _Device.SysObjectId

            Return retVal

        End Function

        ''------------------------------------------------------------------------------
        '' 機能         ：Device の とり出し
        '' 返り値       ：変換後のオブジェクト
        '' 機能説明     ：Device オブジェクトの内容の変換
        '' 備考         ：
        ''------------------------------------------------------------------------------
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV54.Device.CDeviceData, _
                                             ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData

            Dim retVal As DataObjectV66.Device.CDeviceData = New DataObjectV66.Device.CDeviceData
            ' The V66 Address container is always created, even when the source has none, so the
            ' result always has one. Its collections stay at their defaults unless the matching
            ' source collection exists.
            retVal.Address = New DataObjectV66.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    retVal.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retVal.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retVal.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is only created when the source has one. Otherwise the result's
            ' Authentication is left as the new CDeviceData set it.
            If _DeviceData.Authentication IsNot Nothing Then
                retVal.Authentication = New DataObjectV66.Device.CAuthentication
                ' This app option decides how a V54 track type of "UserSelect" is mapped. True
                ' turns it into "OnWithUserAuthentication" and False turns it into "None", in
                ' CAuthSetting.ConvertItem.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a fresh V66 auth setting, which
                ' is then stored here.
                retVal.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Both the user converter and the track converter receive IsMonochrome, but
                    ' only the user converter also receives the app option.
                    retVal.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    retVal.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return retVal

        End Function

#End Region

    End Class
End Namespace
