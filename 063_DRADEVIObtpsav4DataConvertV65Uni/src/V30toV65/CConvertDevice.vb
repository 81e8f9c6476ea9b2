' Builds V65 device objects from their V30 counterparts. DevicetoV65 copies a device's six
' identity fields one to one. DataDatatoV65 assembles the V65 device data and hands each part to
' its own V30toV65 converter: address abbreviations go to the Address converter, and the
' authentication setting, users and tracks go to the UserAuth converters. Each call returns a new
' object and only reads its source.
Namespace V30toV65

    ''' <summary>
    ''' DataObjectV30の「ロケール間連携用設定情報」クラスをDataObjectV65の「ロケール間連携用設定情報」クラスに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
#Region "公開関数"

        ''' <summary>
        ''' 機器情報に対して各プロパティの変換を行う
        ''' </summary>
        ''' <param name="_Device">[IN]変換元ロケール間連携用設定情報</param>
        ''' <returns>変換先ロケール間連携用設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV65(ByVal _Device As bt.psa.v3.DataObjectV30.CDevice) As bt.psa.v4.DataObjectV65.CDevice
            ' _Device must not be Nothing, because every field is read without a check; values are
            ' copied as they are, with no conversion.
            Dim objDeviceV65 As New bt.psa.v4.DataObjectV65.CDevice

            '機器情報
            With objDeviceV65
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDeviceV65
        End Function

        ''' <summary>
        ''' 機器情報に対して各プロパティの変換を行う
        ''' </summary>
        ''' <param name="source">[IN]変換元問連携-データタグ変換機能</param>
        ''' <param name="oAppOption">[IN]変換元問機器グループ関連機能</param>
        ''' <returns>変換先間連携-データタグ変換機能</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV65(ByVal source As v3.DataObjectV30.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As v4.DataObjectV65.Device.CDeviceData

            ' source itself must not be Nothing, though each of its sub-objects is checked before
            ' use.
            Dim oResult As New DataObjectV65.Device.CDeviceData

            ' 2016/12/06 V65対応 Tagdata20700 Start
            oResult.Address = New DataObjectV65.Device.CAddress
            ' The V65 Address object is created even when the source has none, so the result
            ' always carries an Address; only its abbreviation collection depends on the source.
            If source.Address IsNot Nothing _
                AndAlso source.Address.AbbrCollection IsNot Nothing Then
                oResult.Address.AbbrCollection = _
                    DataConvertV65.UnityToUnity.V30toV65.Address.CAbbr.CreateCollection( _
                        source.Address.AbbrCollection)
            End If
            ' 2016/12/06 V65対応 Tagdata20700 End


            If source.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the result's
                ' Authentication keeps its default.
                oResult.Authentication = New DataObjectV65.Device.CAuthentication

                ' AuthSetting is always converted inside this block. Passing Nothing as dest makes
                ' CAuthSetting.ConvertItem create a new object, and IsMonochrome picks its colour
                ' or mono rules for the public user's print, copy and send limits. The user
                ' collection also receives oAppOption.
                With oResult.Authentication
                    ' 2016/12/06 V65対応 Tagdata20700 Start
                    .AuthSetting = DataConvertV65.UnityToUnity.V30toV65.UserAuth.CAuthSetting.ConvertItem( _
                                        source.Authentication.AuthSetting, Nothing, IsMonochrome)
                    ' 2016/12/06 V65対応 Tagdata20700 End

                    If source.Authentication.UserCollection IsNot Nothing Then
                        ' 2016/12/06 V65対応 Tagdata20700 Start
                        .UserCollection = DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.CreateCollection( _
                                            source.Authentication.UserCollection,
                                            oAppOption)
                        ' 2016/12/06 V65対応 Tagdata20700 End
                    End If

                    ' 2016/12/06 V65対応 Tagdata20700 Start
                    If source.Authentication.TrackCollection IsNot Nothing Then
                        ' Tracks are converted only when the source has them; otherwise
                        ' TrackCollection keeps the default of the new CAuthentication.
                        .TrackCollection = DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.CreateCollection( _
                                            source.Authentication.TrackCollection)
                    End If
                    ' 2016/12/06 V65対応 Tagdata20700 End


                End With

            End If

            Return oResult
        End Function


#End Region
    End Class

End Namespace
