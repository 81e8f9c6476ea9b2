' Converts V42 user authentication settings into V53 ones. ConvertItem writes into the nested
' objects held by a V53 CAuthSetting that the caller supplies or that it creates: CommonMode,
' AuthMode with ServerSetting and FunctionLimit, TrackMode and PublicUserSetting. ConvertList
' creates one V53 Active Directory domain entry per source entry. Values are copied unchanged,
' with two exceptions: NdsOverTcpIp becomes Nds, and the string Enable…2 permissions are derived
' from the V42 booleans. No nested source object is null-checked, so all of them must exist.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V42toV53.UserAuth

''' <summary>
''' CAuthSettingを変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' CAuthSettingの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' 新しいオブジェクトの生成
        If dest Is Nothing Then
            ' A Nothing dest is created here, passed back through ByRef and returned as well.
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
        End If

        ' This counter serves the domain list loop further down.
        Dim index As Integer = 0

        With dest
            'Startndard Parameter
            With .CommonMode
                ' The three CommonMode values are copied onto the CommonMode object that dest
                ' already holds.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' The AuthMode scalars are copied unchanged onto the AuthMode object already on
                ' dest.
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                With .ServerSetting

                    '■通信方式を設定する
                    If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
                        ' Only the exact value NdsOverTcpIp is renamed, to Nds; all other server
                        ' types are copied as they are.
                        .ServerType = "Nds"
                    Else
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                    End If

                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is rebuilt from scratch rather than merged. Each source
                    ' entry is converted by ConvertList and appended in order, so N entries give
                    ' N, and an empty source gives an empty list.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count() - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next
                    With .FunctionLimit
                        ' The boolean function flags are copied first; the string forms below are
                        ' derived from the same source flags.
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

                        ' The server-side permissions map each boolean to two states: True gives
                        ' All and False gives Off. BlackOnly is never set here, unlike in the
                        ' public user block. For example, IsEnableScan False gives EnableScan2
                        ' Off.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                End With
            End With

            'TrackMode
            With .TrackMode
                ' TrackType is copied unchanged onto the TrackMode object that dest already holds.
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' OverWritePassword and Password are copied as the same values, with no
                ' transformation.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' The total, BwPrint and ColorPrint limits and flags are copied unchanged; the
                ' IsPrint flags also decide the derived print permissions below.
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
                    ' ColorSend.IsSend is copied here and later chooses between All and BlackOnly
                    ' for scan and fax send.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    ' Print, PrintSend and Copy share one rule. A False function flag gives Off.
                    ' True with ColorPrint.IsPrint gives All. True with only BwPrint.IsPrint gives
                    ' BlackOnly. For example, IsEnablePrint True with ColorPrint.IsPrint True
                    ' gives All, whatever BwPrint says.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            'ReadOnlyとかもあるけど無視
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                ' With the function flag True and both IsPrint flags False,
                                ' EnablePrint2 is not assigned and keeps whatever dest held
                                ' before.
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' PrintSend uses the ColorPrint and BwPrint flags, not ColorSend; when both
                    ' are False, EnablePrintSend2 is not assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            'ReadOnlyとかもあるけど無視
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan depends on ColorSend.IsSend and always gets a value: All with colour
                    ' send, BlackOnly without it, and Off when the flag is disabled.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print rule, so ColorPrint or BwPrint decides between All
                    ' and BlackOnly, and neither leaves EnableCopy2 as it was.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        Else
                            'ReadOnlyとかもあるけど無視
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' FaxSend uses the same two-flag rule as Scan and always ends as All,
                    ' BlackOnly or Off.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' ActiveDirectoryDomainInfoの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        ' Builds a new V53 entry on each call and copies Index, Entry and the domain name
        ' unchanged. Index is taken from the source, not renumbered from the list position.
        Dim adinfo As New CActiveDirectoryDomainInfo()
        With adinfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return adinfo
    End Function

End Class

End Namespace
