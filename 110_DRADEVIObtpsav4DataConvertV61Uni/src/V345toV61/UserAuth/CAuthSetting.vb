' Converts a V345 authentication setting into the V61 form. ConvertItem copies each group into the
' matching sub-objects of the destination: common mode, authentication mode with its server
' settings, track mode and the public user. It calls ConvertList once per Active Directory domain
' entry. It also derives the V61 string permissions, such as EnablePrint2, from the V345 booleans.
' Server function limits map only to "All" or "Off", while public-user limits also weigh the print
' and send permissions and can yield "BlackOnly".
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV61.UserAuth
    ''' <summary>
    ''' AuthSettingのコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingに値をコピーする
        ''' </summary>
        ''' <param name="source">比較元データ</param>
        ''' <param name="dest">比較先データ</param>
        ''' <returns>正常時：AuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V345.Device.UserAuth.CAuthSetting, ByRef dest As V61.Device.UserAuth.CAuthSetting) As V61.Device.UserAuth.CAuthSetting

            Dim intCount As Integer = 0

            ' dest is ByRef. When the caller passes Nothing, as CConvertDevice does, a new setting
            ' is created, and the sub-objects written below must then come from its constructor.
            If dest Is Nothing Then
                dest = New V61.Device.UserAuth.CAuthSetting
            End If

            ' Every group is written in place into the existing sub-objects of dest; only the
            ' Active Directory domain list is replaced. No part of source is checked for Nothing,
            ' so every nested group must be present.
            With dest
                ''//CommonMode
                With .CommonMode
                    ' Common mode values pass through unchanged and play no part in the derived
                    ' permission strings.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ''//AuthMode
                With .AuthMode
                    ' The authentication type and the list, public user and box admin switches are
                    ' copied as they are and do not affect the derived strings below.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin


                    ''// ServerSetting
                    With .ServerSetting
                        ' The server type and domain names are copied unchanged, with no check or
                        ' normalisation of any domain.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ''// ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is always replaced with a new one, dropping any entries
                        ' dest held. Source entries are converted in index order, so three source
                        ' domains give three new V61 entries in the same order.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                        Next

                        ''// FunctionLimit
                        With .FunctionLimit
                            ' The boolean flags are copied unchanged, and the string forms below
                            ' are derived from the same source booleans.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' For the server limits each string is only "All" or "Off", with no
                            ' colour check: IsEnableCopy True gives "All" and False gives "Off".
                            ' IsEnableBox has no string counterpart here or in the public user
                            ' group.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                    End With
                End With

                ''//TrackMode
                With .TrackMode
                    ' Only the track type is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                ''//PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity and track fields, including the password, are copied
                    ' unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ''// TotalPrint
                    With .TotalPrint
                        ' Each limit is copied together with its on flag; no limit is recomputed
                        ' or checked against the others.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ''// BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ''// ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ''// ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ''// FunctionLimit
                    With .FunctionLimit
                        ' The boolean function limits are copied unchanged before the strings are
                        ' derived from them and from the print and send permissions.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        '３方式判断
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Print, PrintSend and Copy follow the print permissions. If colour
                            ' printing is allowed the value is "All"; otherwise, if
                            ' black-and-white printing is allowed, it is "BlackOnly". For example,
                            ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                            ' True give "BlackOnly". If neither is allowed, the value is "Off".
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' PrintSend uses the same colour-first rule as Print, so
                        ' ColorPrint.IsPrint True gives "All" even when BwPrint.IsPrint is False.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan and FaxSend depend on ColorSend alone. Without colour send they
                            ' become "BlackOnly", so they are always assigned.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' The booleans and the derived strings can disagree. For example,
                        ' IsEnableCopy True with neither colour nor black-and-white printing
                        ' allowed gives EnableCopy2 "Off", while IsEnableCopy stays True.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' FaxSend follows the Scan rule. IsEnableFaxSend True with
                        ' ColorSend.IsSend False gives "BlackOnly", so only IsEnableFaxSend False
                        ' gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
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

            ' The same object is returned and, through ByRef, is also left in the caller's
            ' variable.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoに値をコピーする
        ''' </summary>
        ''' <param name="source">比較元データ</param>
        ''' <returns>正常時：ActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call builds a new V61 entry from the three fields, so the converted list holds
            ' no source objects.
            Dim dest As New V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function
    End Class
End Namespace
