' Converts the V322 user-authentication setting to its V53 form. ConvertItem walks the source tree
' section by section and copies plain values. It turns V322 string flags into Booleans through
' CCommon.ChengeBoolean and derives the V53 "All", "BlackOnly" and "Off" permission strings from
' the source's Boolean flags. It also rebuilds two server lists, using the ConvertList overloads
' to turn the main server setting and each Active Directory domain entry into V53 entries.
' CConvertDevice.DataDatatoV53 calls ConvertItem with dest set to Nothing, so a fresh V53 object
' is filled each time.
Option Explicit On
Option Strict Off

#Region " Option "

Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth


#End Region

Namespace V322toV53.UserAuth
    ''' ------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     User Authクラスの設定情報を変換する機能を提供するクラス
    ''' </summary>
    ''' ------------------------------------------------------------------------------------------------
    Public Class CAuthSetting
        ''' ------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     User Authクラスの設定情報を変換します。
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先にて使用するデータ</param>
        ''' <returns>変換後データを返します。</returns>
        ''' ------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V322.CAuthSetting, ByRef dest As V53.CAuthSetting) As V53.CAuthSetting

            Dim i As Int32 = 0

            ' dest is ByRef, so a new instance made here reaches the caller's variable as well as
            ' the return value. An object passed in is updated in place, and any field this method
            ' never assigns keeps its old value.
            If (dest Is Nothing) = True Then
                dest = New V53.CAuthSetting
            End If

            ' source and each nested source section (CommonMode, AuthMode, ServerSetting,
            ' FunctionLimit, TrackMode, PublicUserSetting and its print sections) are read without
            ' Nothing checks, so all of them must exist. The nested With blocks write into dest's
            ' existing sub-objects and never create them.
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V322 stores these flags as strings. ChengeBoolean maps empty or Nothing to
                    ' False and parses everything else, throwing on text that CBool cannot read.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' AuthType is kept in s so that the server list built further down can depend
                    ' on it. Only the value "Server" produces real server entries.
                    Dim s As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are already Boolean in V322, so they are copied as
                            ' they are, unlike the string flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The *2 fields come from the source's Boolean Is* properties, not
                            ' from the string flags converted above. True gives "All" and False
                            ' gives "Off"; at server level there is no "BlackOnly" case.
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' 認証情報１〜n
                        .ActiveDirectoryDomainInfoList = New V53.Parameter.CActiveDirectoryDomainInfoList()
                        ' The domain list is replaced, not merged, and gets one converted copy of
                        ' each source entry in source order. An empty source list leaves it empty,
                        ' and a Nothing source list throws at .Count.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            ' Passing Nothing as dest makes the overload create a new V53 entry
                            ' for every item, so no two list slots share an object.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i
                        'Backup Restore UISS.Unity項目追加 Start - ↓ ［Activeの場合DefaultServer=-1］対応
                        'Backup Restore No DomainName で Load すると例外が発生する不具合修正 Start - ↓
                        Dim j As Int32 = 1
                        ' AuthenticationServerInfoList always ends up with exactly 20 entries. j
                        ' is the Index that the next padding entry will get: it starts at 1,
                        ' becomes 2 after the main server entry and rises by one for each domain
                        ' entry added. The padding loop below then fills Index j through 20 with
                        ' empty entries.
                        .AuthenticationServerInfoList = New V53.Parameter.CAuthenticationServerInfoList()
                        ' If AuthType is not "Server", or ServerType matches none of the three
                        ' cases, no real entry is added and DefaultServer is not assigned. The
                        ' list then holds 20 empty entries indexed 1 to 20.
                        If s = "Server" Then
                            Dim st As String = source.AuthMode.ServerSetting.ServerType
                            If st = "ActiveDirectory" Then
                                ' For Active Directory, DefaultServer takes the source's default
                                ' domain unchanged. For Nds and Ntlm it is set to "1", the Index
                                ' of the main entry added next.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                j = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                                    ' Only the first 19 domain entries (i from 0 to 18) are taken,
                                    ' because the main entry already uses one of the 20 slots.
                                    ' Example: 3 domains give j = 5, so padding adds Index 5 to 20
                                    ' and the list holds 1 + 3 + 16 = 20 entries. 25 domains give
                                    ' j = 21, and no padding is added.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        j = j + 1
                                    End If
                                Next i
                            ElseIf st = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                j = 2
                            ElseIf st = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                j = 2
                            End If
                        End If
                        'Backup Restore No DomainName で Load すると例外が発生する不具合修正 End - ↑
                        If (j <= 20) Then
                            For i = j To 20
                                Dim objAuthenticationServerInfo As New V53.Parameter.CAuthenticationServerInfo
                                ' Padding entries carry only an Index, numbered on from the real
                                ' entries. Domain entries keep the Index copied from their source
                                ' rather than j.
                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next i
                            'Backup Restore UISS.Unity項目追加 End - ↑ ［Activeの場合DefaultServer=-1］対応
                        End If
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public-user values are copied as they are, except the string flags, which go
                ' through ChengeBoolean.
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
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' For the public user, print permission also depends on the colour and
                        ' black-and-white print flags: colour allowed gives "All", otherwise
                        ' black-and-white allowed gives "BlackOnly". If the function is on but
                        ' neither print flag is True, EnablePrint2 is not assigned and keeps
                        ' dest's previous value. Example: IsEnablePrint True, ColorPrint.IsPrint
                        ' False and BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same three-way rule as print, including leaving
                        ' the field unassigned when neither print flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan, and fax send below, use ColorSend.IsSend instead. When the
                        ' function is on, the result is "All" if colour sending is allowed and
                        ' "BlackOnly" otherwise, so these two fields are assigned in every case.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If


                        ' Copy follows the print rule, keyed on the colour and black-and-white
                        ' print flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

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


        '------------------------------
        'Backup Restore UISS.Unity項目追加 Start - ↓
        Public Shared Function ConvertList(ByVal source As V322.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V53.Parameter.CActiveDirectoryDomainInfo) As V53.Parameter.CActiveDirectoryDomainInfo
            ' Copies one Active Directory domain entry, field by field, into a V53 entry of the
            ' same kind. As in ConvertItem, a Nothing dest is replaced by a new object, which the
            ' ByRef caller also receives.
            If dest Is Nothing Then
                dest = New V53.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the main authentication-server entry from the server setting. Each matched type
        ''' gets Index "1" and IsEntryInfo True, and ServerName comes from the field that names the
        ''' server for that type: the domain for ActiveDirectory and Ntlm, and the tree for Nds. An
        ''' unrecognised ServerType returns an entry with every field at its default.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V322.Parameter.CServerSetting) As V53.Parameter.CAuthenticationServerInfo
            Dim dest As New V53.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written to without being
                        ' created here, so a new CAuthenticationServerInfo must already hold them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into an extra authentication-server entry.
        ''' Unlike the main entry, its Index is copied from the source, and IsEntryInfo comes from
        ''' the source's Entry string, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V322.Parameter.CActiveDirectoryDomainInfo) As V53.Parameter.CAuthenticationServerInfo
            Dim dest As New V53.Parameter.CAuthenticationServerInfo

            With dest

                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"

                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        '◆ Added 2015/12/09 for Notice when default AutherServerSetting been reset Start ◆↓
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered 'Add 2015/12/15 for Notice when default AutherServerSetting been reset
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
        '◆ Added 2015/12/09 for Notice when default AutherServerSetting been reset End ◆↑
        'Backup Restore UISS.Unity項目追加 End - ↑
    End Class
    '< / > CAuthSetting
End Namespace
