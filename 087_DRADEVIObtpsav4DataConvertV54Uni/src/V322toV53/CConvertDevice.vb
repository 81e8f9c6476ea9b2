' Converts V322 device data objects into their V53 counterparts. DevicetoV53 copies a device's
' identifying fields. DataDatatoV53 builds the device data tree: it always creates an address
' container and fills abbreviations only when the source has them. When the source carries
' authentication data, it hands the auth settings, users and tracks to the UserAuth converters,
' passing the app options to the user conversion and the monochrome flag to the track conversion.
' CCommon supplies the edit-flag mapping and string-to-Boolean conversion that those converters
' share.
Namespace V322toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Device情報を設定する
        ''' </summary>
        ''' <param name="_Device">項目を設定するDeviceData</param>
        ''' <remarks>項目を設定したDevice</remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
            ' Only these six identity fields are carried over; every other member of the new V53
            ' device keeps the value its constructor gives it.
            Dim objDevice = New DataObjectV53.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        ''' <summary>
        ''' Device情報をソースから設定する
        ''' </summary>
        ''' <param name="source">設定するDeviceData</param>
        ''' <param name="oAppOption">アプリオプション設定情報</param>
        ''' <param name="IsMonochrome">MFPがモノクロ機かどうか</param>
        ''' <remarks>項目を設定したDevice情報</remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim objDeviceData = New DataObjectV53.Device.CDeviceData
            ' The address container is created even when the source has no address, so the result
            ' always has a non-Nothing Address; only its abbreviation collection depends on the
            ' source.
            objDeviceData.Address = New DataObjectV53.Device.CAddress

            If source.Address IsNot Nothing _
                AndAlso source.Address.AbbrCollection IsNot Nothing Then       '不具合修正(1.2.3.4)　追加(if文節)
                objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Without source authentication the V53 Authentication member stays as the new
            ' CDeviceData set it, and the user and track collections below are likewise only
            ' replaced when the source has them.
            If source.Authentication IsNot Nothing Then
                objDeviceData.Authentication = New DataObjectV53.Device.CAuthentication
                ' Nothing is passed as dest so ConvertItem creates and returns a fresh V53 auth
                ' setting.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                                                       source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then     '不具合修正(1.2.3.4)　追加(if文節)
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return objDeviceData
        End Function

    End Class
End Namespace

Namespace V322toV53.Common
    Public Class CCommon
#Region "共通関数"
        ''' <summary>
        ''' 編集種別を設定する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
                                         As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' A source value matched by none of the cases below falls through to this variable's
            ' default, the V53 enum's zero value.
            Dim ob As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ob
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string, or Nothing, which VB's = treats as equal to "", gives False;
            ' otherwise CBool accepts "True" or "false" and numeric text such as "0" (False) or
            ' "1" (True), and throws InvalidCastException on any other text.
            If (strParam = "") Then Return False
            Return CBool(strParam)
        End Function

#End Region
    End Class
End Namespace
