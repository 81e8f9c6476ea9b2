' Holds shared V64-to-V55 helpers and the converter for user-authentication settings. GetEditFlag
' maps the edit-state enum member by member. ConvertFunctionLimitV64toV55forPrint turns a V64
' print-limit string into a V55 one using an application option. CAuthSetting.ConvertItem copies
' the common, authentication, tracking and public-user sections into a caller-supplied or new V55
' object, rewriting a few values on the way, and calls ConvertList for each Active Directory
' domain entry. Every method is Shared and works only on its arguments, so no state is kept
' between calls.
Namespace V64toV55.Common
    Public Class CCommon

        ''' <summary>
        ''' Matching is by member name rather than by casting the number, so it holds even if the
        ''' two enums number their members differently; any other value reaches Case Else, where
        ''' Nothing becomes the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Returns one of three literals: the source is passed through only when it is "Off", and
        ''' anything else becomes "All" or "BlackOnly" depending on BulkFunctionConvertTrueIsColor.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV64toV55forPrint(ByVal source As String, _
                                                                    oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' The comparison is exact and case-sensitive, so "off" or Nothing does not match and
            ' falls through; for example source "On" gives "BlackOnly" when the option is False
            ' and "All" when it is True.
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                Return "All"
            End If

            Return "BlackOnly"

        End Function

    End Class
End Namespace

Namespace V64toV55.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' dest is ByRef: when it is Nothing, the new object is stored back into the caller's
        ''' variable. IsNeedTrack only matters when the source track type is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean) As DataObjectV55.Device.UserAuth.CAuthSetting

            Dim iCnt As Integer = 0


            If (dest Is Nothing) Then
                dest = New DataObjectV55.Device.UserAuth.CAuthSetting()
            End If

            ' CommonMode, AuthMode, TrackMode, PublicUserSetting and their nested parts are
            ' written into the sub-objects dest already holds; only dest itself and the domain
            ' list are created here.
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode

                    ' Only "DeviceAndExtServer" is rewritten, to "Device"; "DeviceAndServer" and
                    ' every other value are copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = (source.AuthMode.IsListOn)
                    .AssignedAuthUser = (source.AuthMode.AssignedAuthUser)
                    .IsPublicUser = (source.AuthMode.IsPublicUser)
                    .IsBoxAdmin = (source.AuthMode.IsBoxAdmin)
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced with a new collection rather than
                        ' appended to, and each entry is converted in source order by ConvertList;
                        ' an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCnt)))
                        Next
                        ' Every FunctionLimit flag is first copied from the matching source
                        ' boolean; the string checks below then take precedence for five of them.
                        With .FunctionLimit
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

                            ' These checks run after the plain copies, so for print, print-send,
                            ' copy, scan and fax-send the final flag comes from the string field.
                            ' Exactly "Off" gives False, and any other value, Nothing included,
                            ' gives True. For example, EnableCopy2 "On" with a source IsEnableCopy
                            ' of False ends with IsEnableCopy True.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                    ' The source value is copied first and only "UserSelect" is then resolved:
                    ' IsNeedTrack True turns it into "OnWithUserAuthentication", False into
                    ' "None"; any other value stays as copied.
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = ("OnWithUserAuthentication")
                        Else
                            .TrackType = ("None")
                        End If
                    End If
                End With


                With .PublicUserSetting
                    .AuthNo = (source.PublicUserSetting.AuthNo)
                    .UserType = (source.PublicUserSetting.UserType)
                    .Address = (source.PublicUserSetting.Address)
                    .UserName = (source.PublicUserSetting.UserName)
                    .OverWritePassword = (source.PublicUserSetting.OverWritePassword)
                    ' The password and its override flag are copied verbatim like the rest of the
                    ' public-user section; no value in this section is checked or transformed.
                    .Password = (source.PublicUserSetting.Password)
                    '[20734] Ver.2.2.1でのレビュー指摘対応
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = (source.PublicUserSetting.TrackID)
                    .TrackName = (source.PublicUserSetting.TrackName)
                    .IconID = (source.PublicUserSetting.IconID)
                    With .TotalPrint
                        .Limit = (source.PublicUserSetting.TotalPrint.Limit)
                        .IsLimitOn = (source.PublicUserSetting.TotalPrint.IsLimitOn)

                    End With
                    With .BwPrint
                        .IsLimitOn = (source.PublicUserSetting.BwPrint.IsLimitOn)
                        .IsPrint = (source.PublicUserSetting.BwPrint.IsPrint)
                        .Limit = (source.PublicUserSetting.BwPrint.Limit)

                    End With
                    With .ColorPrint
                        .IsLimitOn = (source.PublicUserSetting.ColorPrint.IsLimitOn)
                        .IsPrint = (source.PublicUserSetting.ColorPrint.IsPrint)
                        .Limit = (source.PublicUserSetting.ColorPrint.Limit)

                    End With
                    With .ColorSend
                        .IsSend = (source.PublicUserSetting.ColorSend.IsSend)

                    End With
                    ' Unlike the server-setting limits above, these public-user limits are copied
                    ' directly, with no "Off" check applied.
                    With .FunctionLimit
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
        ''' Converts one domain entry into a new V55 object, copying index, entry and domain name;
        ''' ConvertItem calls it once per list element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function


    End Class
End Namespace
