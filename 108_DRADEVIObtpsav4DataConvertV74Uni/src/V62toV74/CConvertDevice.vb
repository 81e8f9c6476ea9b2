' Builds V74 device objects. DevicetoV74 copies the identifying properties of a device into a new
' instance. DataDatatoV74 turns V62 device data into V74 device data. It always creates the
' address container and fills each address collection through the Address converters when that
' collection is present. Then, if the source has authentication data, it converts the auth setting
' with UserAuth.CAuthSetting.ConvertItem and the user and track collections with UserAuth.CUser
' and UserAuth.CTrack. The application options and the monochrome flag are only passed through to
' those converters.
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device


Namespace V62toV74
    Public Class CConvertDevice

        ''' <summary>
        ''' モデル機器情報の変換（CDevice）
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV74(
  ByVal _Device As DataObjectV74.CDevice) _
  As DataObjectV74.CDevice
            ' The source is already a V74 CDevice; only these six properties are carried into a
            ' new instance, and anything else keeps the constructor's default.
            Dim _target As New DataObjectV74.CDevice

            With _target
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _target
        End Function

        ''' <summary>
        ''' モデル機器情報の変換（CDeviceData）
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV74(
            ByVal _DeviceData As V62.Device.CDeviceData,
            ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
            ByVal IsMonochrome As Boolean) _
            As V74.CDeviceData
            Dim _source As V62.Device.CDeviceData = _DeviceData
            Dim _target As New V74.CDeviceData


            '----------------------------------------------------------------------------
            'Address
            '----------------------------------------------------------------------------
            _target.Address = New V74.CAddress

            ' Address is always created, even when the source has none, so the result's Address is
            ' never Nothing; each collection is converted only when the source has it.
            If _source.Address IsNot Nothing Then

                If _source.Address.AbbrCollection IsNot Nothing Then
                    _target.Address.AbbrCollection =
                        Address.CAbbr.CreateCollection _
                        (_source.Address.AbbrCollection
                        )
                End If

                If _source.Address.GroupAbbrCollection IsNot Nothing Then
                    _target.Address.GroupAbbrCollection =
                        Address.CGroupAbbr.Convert _
                        (_source.Address.GroupAbbrCollection
                        )
                End If

                If _source.Address.ProgramKeyCollection IsNot Nothing Then
                    _target.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert _
                        (_source.Address.ProgramKeyCollection
                        )
                End If

            End If


            '----------------------------------------------------------------------------
            'Authentication
            '----------------------------------------------------------------------------
            If _source.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise it stays as
                ' the constructor leaves it.
                _target.Authentication = New V74.CAuthentication

                ' This option becomes ConvertItem's IsNeedTrack flag, which resolves a UserSelect
                ' track type: True gives OnWithUserAuthentication, False gives None. _AppOption
                ' must not be Nothing here. Passing Nothing as dest makes ConvertItem create a new
                ' setting.
                Dim IsUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                'AuthSetting
                _target.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                    _source.Authentication.AuthSetting, Nothing, IsUserSelect)

                'User
                If _source.Authentication.UserCollection IsNot Nothing Then
                    ' Users get the full application options and the monochrome flag, while tracks
                    ' below receive only the monochrome flag.
                    _target.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection _
                        (_source.Authentication.UserCollection,
                         _AppOption,
                         IsMonochrome
                        )
                End If

                'Track
                If _source.Authentication.TrackCollection IsNot Nothing Then
                    _target.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection _
                        (_source.Authentication.TrackCollection,
                         IsMonochrome
                        )
                End If
            End If

            Return _target
        End Function
    End Class


End Namespace
