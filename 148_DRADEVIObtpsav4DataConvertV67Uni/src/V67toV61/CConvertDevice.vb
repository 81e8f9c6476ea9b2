' Builds V61 device objects from V67 ones. DeviceToV61 copies only the identifying fields.
' DataDataToV61 always gives the result an address container. It fills the address-book, group and
' program-key collections only for source parts that are not Nothing. When authentication data
' exists, it converts the auth setting, users and tracks, with the track decision read from the
' application option. History data is not converted here.
Imports DRADEVIO.bt.psa.v2

Namespace V67toV61
Public Class CConvertDevice

    ''' <summary>
    ''' Only these six fields are carried over; every other member of the V61 device keeps its
    ''' constructor value.
    ''' </summary>
    Public Shared Function DeviceToV61(ByVal _Device As DataObjectV67.CDevice) As DataObjectV61.CDevice

        Dim oReturn As New DataObjectV61.CDevice

        oReturn.FWVersion = _Device.FWVersion
        oReturn.HostAddress = _Device.HostAddress
        oReturn.MacAddress = _Device.MacAddress
        oReturn.ModelName = _Device.ModelName
        oReturn.SysName = _Device.SysName
        oReturn.SysObjectId = _Device.SysObjectId

        Return oReturn
    End Function

    Public Shared Function DataDataToV61(ByVal _DeviceData As DataObjectV67.Device.CDeviceData,
                                         ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption,
                                         ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData

        Dim IsNeedTrack As Boolean
        ' If the source has no Authentication, oReturn.Authentication is never assigned and keeps
        ' its constructor value.
        Dim oReturn As New DataObjectV61.Device.CDeviceData


        ' 認証機能製品がアドレス帳／認証情報／履歴情報のクリアに対応していないため、
        '   プロパティリストは作成していない

        ' アドレス帳情報
        oReturn.Address = New DataObjectV61.Device.CAddress
        ' A missing source Address still yields the empty container created above; each collection
        ' below is converted only when its source collection exists.
        If _DeviceData.Address IsNot Nothing Then
            '個人アドレス帳
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                oReturn.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループアドレス帳
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                oReturn.Address.GroupAbbrCollection = DataConvertV67.UnityToUnity.V67toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'プログラムキー
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                oReturn.Address.ProgramKeyCollection = DataConvertV67.UnityToUnity.V67toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' 認証情報
        If _DeviceData.Authentication IsNot Nothing Then
            oReturn.Authentication = New DataObjectV61.Device.CAuthentication


            ' トラック機能の使用が必要かチェック
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing makes ConvertItem create a new V61 setting. IsNeedTrack decides how
            ' a UserSelect track type resolves: True gives OnWithUserAuthentication, False gives
            ' None. Every use of _AppOption sits inside this branch, so it is read only when
            ' authentication data exists.
            oReturn.Authentication.AuthSetting = DataConvertV67.UnityToUnity.V67toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


            ' ユーザ情報
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                oReturn.Authentication.UserCollection = DataConvertV67.UnityToUnity.V67toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            ' トラック情報
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' IsMonochrome is used only by the track conversion.
                oReturn.Authentication.TrackCollection = DataConvertV67.UnityToUnity.V67toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If


        ' 履歴情報の設定は、本クラスでは行わない


        Return oReturn
    End Function
End Class
End Namespace
