' Converts a V50 user-authentication setting into the V55 form. ConvertItem copies the common
' mode, the authentication mode with its server setting and function limits, the track mode and
' the public-user setting. It calls ConvertList once per Active Directory domain entry to rebuild
' that list. Most values pass through unchanged, with two exceptions: the server type
' "NdsOverTcpIp" becomes "Nds", and the public user's second-generation function limits are
' derived from V50 on/off flags and colour permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Namespace V50toV55.UserAuth
    Public Class CAuthSetting
#Region " Public Method "
        ''' <summary>
        ''' Fills dest, creating it when Nothing is passed (as CConvertDevice does), and returns it.
        ''' Nested source objects are dereferenced without null checks. Nested V55 objects are
        ''' written through rather than replaced, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting) As DataObjectV55.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CAuthSetting
            With dest

                ' The limit action and the no-auth print and pull-scan switches are copied
                ' straight across.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Authentication type, list display, assigned user, public-user and box-admin
                ' switches carry over unchanged.
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        'Ver2.3にてServerTypeに"Nds"が追加されたためValueの変換が必要
                        '[Before]
                        '"NdsOverTcpIp": NDS/eDir other OS
                        '"NdsOverIpx": NDS over IPX(Old type)
                        '"Nds"（Ver2.3新設) :  V7.0,8.0 type
                        '"NdsBinderey":"NDS(V9.2)"
                        '"ActiveDirectory":"Active Directory"
                        '"Ntlm": "Windows NTLM"
                        '"LdapWithSimpleAuth":"LDAP with simple authentication"
                        '"None": "None"
                        '[After]
                        '"Nds": NDS/eDir other OS
                        '"NdsOverTcpIp": NDS over IPX(Old type)　（削除）
                        '"NdsOverIpx": V7.0,8.0 type
                        '"NdsBinderey":"NDS(V9.2)"
                        '"ActiveDirectory":"Active Directory"
                        '"Ntlm": "Windows NTLM"
                        '"LdapWithSimpleAuth":"LDAP with simple authentication"
                        '"None": "None"

                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            ' Only the exact string "NdsOverTcpIp" is renamed. Every other value,
                            ' including "NdsOverIpx", passes through as is; for example, "Ntlm"
                            ' stays "Ntlm".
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
                        ' A new list replaces any list dest had, then one converted entry per
                        ' source entry is appended in index order. An empty source list gives an
                        ' empty V55 list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' Here both the boolean flags and the second-generation values
                        ' (EnableCopy2 and the rest) are copied as they are. In the public-user
                        ' block below, the second-generation values are instead computed.
                        With .FunctionLimit
                            'FunctionLimit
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
                            .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                            .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                            .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                            .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                            .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                        End With

                    End With

                End With

                ' The track type is copied unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user identity, password and track fields are copied verbatim, including
                ' OverWritePassword and the password itself.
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

                    'TotalPrint
                    With .TotalPrint
                        ' Page limits and their on switches are copied per counter. The IsPrint
                        ' flags copied here for black-and-white and colour also drive the derived
                        ' values further down.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    'ColorSend
                    With .ColorSend
                        ' ColorSend.IsSend decides between "All" and "BlackOnly" for scan and fax
                        ' send below.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' The V50 booleans are copied first. The second-generation string values are
                    ' then computed from them and from the colour permissions.
                    With .FunctionLimit
                        'FunctionLimit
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

                        'DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' This follows the same three-way rule as print, so an enabled print send
                        ' with no print permission at all leaves EnablePrintSend2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan looks at ColorSend.IsSend and has only two enabled outcomes. With
                        ' colour sending the result is "All", without it "BlackOnly", so an
                        ' enabled scan always gets a value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule and depends on the print colour permissions,
                        ' not on ColorSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send uses the same two-way rule as scan, driven by ColorSend.IsSend.
                        ' Example: IsEnableFaxSend True with IsSend False gives "BlackOnly".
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
        ''' Converts one Active Directory domain entry into a new V55 object, copying index, entry
        ''' and domain name. ConvertItem calls it once per list element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim oReturn As New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With oReturn
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return oReturn

        End Function
#End Region
    End Class
End Namespace
