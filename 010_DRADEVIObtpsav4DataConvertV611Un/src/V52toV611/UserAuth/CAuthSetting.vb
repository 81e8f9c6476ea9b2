' Converts the V52 user-authentication settings into the V611 model. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public-user
' settings into a V611 object passed in by the caller, or a new one. It applies three mappings
' along the way: a DeviceAndServer authentication type falls back to the default type, five server
' function limits are rebuilt from string switches, and the UserSelect track type is replaced
' according to the IsNeedTrack flag. ConvertList converts one Active Directory domain entry and is
' called once for each entry of the server setting's domain list.
Option Strict On

Namespace V52toV611.UserAuth


#Region " 認証設定 "
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataConvertV611
    ''' Class	 : V52toV611.UserAuth.CAuthSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 認証設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Class CAuthSetting
#Region "データエンティティコンバータ"


        ''' <summary>
        ''' V611へ変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（指定しない場合はNewする）</param>
        ''' <param name="IsNeedTrack">追跡情報ありを利用するか否か</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
            Dim cnt As Integer = 0

            ' dest is ByRef, so a setting created here also reaches the caller through the
            ' argument. CConvertDevice.DataDatatoV611 passes Nothing and so always gets a new
            ' object. Nested objects such as CommonMode, AuthMode and PublicUserSetting are
            ' written into, not created, so they must already exist on dest.
            If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.CAuthSetting
            With dest

                '共通モード
                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With

                '認証モード
                With .AuthMode

                    ' A V52 value of DeviceAndServer is replaced by whatever the source's
                    ' DefaultAuthType holds. Any other value, including Nothing, is copied
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always rebuilt as a new list, discarding any entries
                        ' dest already had. Entries are converted one by one in source order. The
                        ' source list must not be Nothing, because its Count is read directly.
                        .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                        Next

                        With .FunctionLimit

                            ' These flags are copied first, but five of them (print, scan,
                            ' print-send, copy and fax send) are overwritten by the block below.
                            ' That block must therefore stay after these assignments.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            '独自変換
                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' Inside this With block the implicit object is the source, so the
                                ' destination path is spelled out in full. Each of the five string
                                ' switches maps to a Boolean: exactly "Off" gives False, and any
                                ' other value, including Nothing, gives True. For example, a
                                ' source with IsEnablePrint True and EnablePrint2 "Off" ends with
                                ' IsEnablePrint False.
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
                            '------------------------------------------------------------

                        End With

                    End With

                End With
                With .TrackMode

                    ' The type is copied first and then checked on dest, so only UserSelect is
                    ' remapped and every other track type passes through unchanged. For example,
                    ' UserSelect with IsNeedTrack False becomes None.
                    .TrackType = source.TrackMode.TrackType

                    '認証ユーザーと認証パスワード情報登録ありを廃止
                    If .TrackType = "UserSelect" Then
                        '「xx_BulkFunctionConvertUserSelect」が利用可能な場合、「追跡情報ありを利用できるとする」
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' Public-user fields are copied one for one, including the password, with no
                    ' remapping of authentication or track types.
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

                    ' Print quotas keep both the limit value and its on/off switch, so a limit
                    ' that is switched off still keeps its stored number.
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

                    ' Only the IsSend switch of ColorSend is carried across.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    With .FunctionLimit

                        ' Unlike the server-setting limits above, these values are copied directly
                        ' with no "Off" string conversion.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With

            End With
            Return dest
        End Function



        ''' <summary>
        ''' Builds a new V611 domain entry from one V52 entry. It keeps the Index and Entry values
        ''' as they are rather than renumbering them by list position, so the list rebuilt in
        ''' ConvertItem keeps the source numbering.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function


#End Region

    End Class

#End Region

End Namespace
