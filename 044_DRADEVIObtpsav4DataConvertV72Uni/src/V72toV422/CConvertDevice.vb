' Maps V72 device data onto the V422 model: DeviceToV422 copies device identity, and
' DataDataToV422 builds the address and authentication parts. DataDataToV422 hands each collection
' to the Address and UserAuth converter classes. It passes the app option's
' BulkFunctionConvertUserSelect flag into CAuthSetting.ConvertItem, where it resolves a
' "UserSelect" track type. CCommon maps edit flags by name. CAuthSetting first copies every
' setting and then overwrites the print, send, copy, scan and fax flags from string-valued fields,
' so those overrides must stay after the plain copies.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV422
Public Class CConvertDevice

#Region "Device"
    ''' <summary>
    ''' Builds a fresh V422 device holding only these six identifying fields; every other member
    ''' keeps its constructor default. _Device is read directly, so it must not be Nothing.
    ''' </summary>
    Public Shared Function DeviceToV422(ByVal _Device As DataObjectV72.CDevice) As DataObjectV422.CDevice
        Return New DataObjectV422.CDevice With { _
            .FWVersion = _Device.FWVersion, _
            .HostAddress = _Device.HostAddress, _
            .MacAddress = _Device.MacAddress, _
            .ModelName = _Device.ModelName, _
            .SysName = _Device.SysName, _
            .SysObjectId = _Device.SysObjectId}

    End Function

#End Region

#Region "Device.Data.Address"
    ''' <summary>
    ''' Always returns a new CDeviceData. Address is created even when the source has none, while
    ''' Authentication is set only when the source has one. Each collection is converted only when
    ''' its source collection is non-null, otherwise the new object's default stays.
    ''' </summary>
    Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV422.Device.CDeviceData
        'V72==>422
        Dim DataData422 As New DataObjectV422.Device.CDeviceData

        'Address
        DataData422.Address = New DataObjectV422.Device.CAddress
        ' With no source Address, the empty CAddress created above is what the result carries.
        If _DeviceData.Address IsNot Nothing Then
            'Abbr
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DataData422.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'GroupAbbr
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DataData422.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'ProgramKey
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DataData422.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only inside this branch, so data without authentication
            ' leaves it as the CDeviceData constructor set it.
            DataData422.Authentication = New DataObjectV422.Device.CAuthentication

            ' This flag becomes IsNeedTrack in CAuthSetting.ConvertItem. Passing Nothing as dest
            ' there makes it build a new setting. AuthSetting itself is not null-checked, so the
            ' source must carry one.
            Dim ConvertUser As Boolean = _AppOption.BulkFunctionConvertUserSelect

            'AuthSetting
            DataData422.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, ConvertUser)

            'User
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The user converter receives the whole app option rather than only the
                ' user-select flag.
                DataData422.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Track
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DataData422.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return DataData422
    End Function

#End Region

End Class

Namespace Common
Public Class CCommon
    ''' <summary>
    ''' V72=>V422への変換
    ''' EditFlagの中にCorrectが存在しないため
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        ' Maps each of the seven V72 flags to the V422 member of the same name. Any other V72
        ' value falls through the Select, and the function returns the V422 enum's default value.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace

Namespace UserAuth
''' <summary>
''' Converts V72 authentication settings into V422 form, reusing a destination when one is given.
''' </summary>
Public Class CAuthSetting

#Region "Methods(Public, Shared)"
    ''' <summary>
    ''' Fills dest member by member, creating it when Nothing, and returns it. source and every
    ''' nested group it reads are dereferenced without checks. The nested dest groups are written
    ''' into rather than created here, so dest must already hold them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal [source] As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef [dest] As DataObjectV422.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV422.Device.UserAuth.CAuthSetting
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CAuthSetting()
        End If
        ' Only used as the counter of the domain-list loop below.
        Dim index As Integer = 0

        With [dest]
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' Not binds more loosely than =, so this tests AuthType <> "DeviceAndServer". For
                ' example, "DeviceAndServer" takes the source's DefaultAuthType,
                ' "DeviceAndExtServer" becomes "Device", and any other value such as "Device" is
                ' copied as is.
                If Not source.AuthMode.AuthType = "DeviceAndServer" Then
                    If source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                Else
                    .AuthType = source.AuthMode.DefaultAuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'ASを除く 2008.06.03
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    ' V30>V31
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one. Each source entry is copied
                    ' through ConvertList in source order, and an empty source list leaves it
                    ' empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next
                    ' All twelve booleans are copied first. Five of them (print, print send, copy,
                    ' scan and fax send) are overwritten just below from the string fields, so
                    ' only the other seven keep the copied values.
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend()
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        '↓↓↓EnablePrint2などのV70/412/422からV30/V31に移行する「On」について
                        ' On・・・機能選択時にはLimit解除
                        '     ・・・上位数値しか監視しない場合は存在しない概念
                        ' Off・・・機能選択時にLimit解除しない
                        '■全Limit解除(可能な値ので一律にOnとする)
                        'EnablePrint2、EnablePrintSend2：Onの時isEnablePrintSend = True
                        '                              Offの時isEnablePrintSend= False
                        'EnableCopy2：Onの時isEnablePrintCopy = True
                        '           Offの時isEnablePrintCopy= False
                        'EnableScan2：Onの時isEnablePrintScan = True
                        '            Offの時isEnablePrintScan = False
                        'EnableFaxSend2：Onの時isEnableFaxSend = True
                        '               Offの時isEnableFaxSend = False
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' The With target here is the source, so writes spell out the full
                            ' dest path. Only a value equal to "Off" gives False. "On", "All",
                            ' "BlackOnly", an empty string or Nothing all give True, so
                            ' EnablePrint2 = "BlackOnly" sets IsEnablePrint to True.
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                        '↑↑↑

                    End With
                    '2008.06.03
                End With
            End With
            With .TrackMode
                ' The copied track type is replaced only when it is "UserSelect". IsNeedTrack True
                ' gives "OnWithUserAuthentication", and False gives "None". Every other value
                ' stays as copied.
                .TrackType = source.TrackMode.TrackType
                '422にUserSelectが来たときMode解決(コンバート区分IDを加味)
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            ' Identity, password, track and icon fields are copied unchanged. The print and send
            ' flags copied in this block are later overridden by the string-field rules.
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    ' This copied IsSend is overwritten after the function-limit block by the
                    ' EnableScan2 and EnableFaxSend2 rule.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend

                End With
                ' As for the server setting, the five print, print-send, copy, scan and fax-send
                ' flags copied here are replaced just below.
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend()
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    ' Uses the same rule as the server function limits: anything other than "Off"
                    ' enables, and writes use the full dest path because the With target is the
                    ' source.
                    With source.PublicUserSetting.FunctionLimit
                        '↓↓↓EnablePrint2などのV70/412/422からV30/V31に移行する「On」について
                        ' On・・・機能選択時にはLimit解除
                        '     ・・・上位数値しか監視しない場合は存在しない概念
                        ' Off・・・機能選択時にLimit解除しない
                        '■全Limit解除(可能な値ので一律にOnとする)
                        'EnablePrint2、EnablePrintSend2：Onの時isEnablePrintSend = True
                        '                              Offの時isEnablePrintSend= False
                        'EnableCopy2：Onの時isEnablePrintCopy = True
                        '           Offの時isEnablePrintCopy= False
                        'EnableScan2：Onの時isEnablePrintScan = True
                        '            Offの時isEnablePrintScan = False
                        'EnableFaxSend2：Onの時isEnableFaxSend = True
                        '               Offの時isEnableFaxSend = False
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If


                    End With
                    '↑↑↑
                End With
                'PublicUserにAllのかくのための処理
                'EnablePrint2、EnablePrintSend2、EnableCopy2のどれか1つでもAllならColorPrintもBwPrintも有効にする
                'Public_Userにモノクロのみの定義がない(BlackOnly)ので不足分を補うためにカラーの値を変更
                'PublicUserのColorSendはEnableScan2とEnableFaxSend2両方Off時のみ無効
                With source.PublicUserSetting.FunctionLimit
                    ' This runs after BwPrint.IsPrint and ColorPrint.IsPrint were copied above, so
                    ' those copied values are always replaced. "All" in any of EnablePrint2,
                    ' EnablePrintSend2 or EnableCopy2 turns both flags on, else "BlackOnly" BwPrint only.
                    If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                        ' The tests run in order, so "All" beats "BlackOnly". EnablePrint2 =
                        ' "BlackOnly" with EnableCopy2 = "All" enables both flags. If all three
                        ' are "On", both are disabled, although IsEnablePrint above became True.
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If
                    ' Send stays enabled unless both fields equal "Off". EnableScan2 = "Off" with
                    ' EnableFaxSend2 = "On" still gives True.
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With


            End With
        End With
        ' This is the same instance left in the ByRef dest argument.
        Return dest
    End Function
    'V23->V30ReleaseNote23Ver4[B]
    Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Creates a new V422 entry carrying only Index, Entry and ActiveDirectoryDomain from the
        ' V72 entry. source is read directly, so it must not be Nothing.
        Return New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
    End Function
#End Region

End Class
End Namespace
End Namespace
