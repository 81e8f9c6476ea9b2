' Converts a device's V32 user-authentication settings into the V53 model. ConvertItem walks each
' settings block in turn: it turns string flags into Booleans through CCommon.ChengeBoolean, maps
' the edit flag through CCommon.GetEditFlag, and derives the "All"/"BlackOnly"/"Off"
' function-limit strings from the source's Boolean flags. The ConvertList overloads serve it: one
' copies an Active Directory domain entry, and two build authentication-server entries, from the
' main server setting and from each domain entry. ConvertItem always leaves exactly 20
' authentication-server entries, padding unused slots with blank ones, and SetEditFlag rewrites
' OnError to Appended on each entry the two server-entry overloads build.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V32toV53.UserAuth


    ''' <summary>
    ''' UserAuth.CAuthSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting


        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' intIndex is shared by the three loops below; each For statement resets it, so none
            ' depends on the value another left.
            Dim intIndex As Integer = 0
            ' dest may be supplied or Nothing; when Nothing, a new object is created and, dest
            ' being ByRef, also stored in the caller's variable. Every nested source block read
            ' below must be non-null, since none is checked.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest

                '共通設定
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'Common Mode
                With .CommonMode
                    ' LimitAction is copied unchanged, while the two no-auth flags are strings
                    ' converted with ChengeBoolean, so an empty value becomes False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With ' Common Mode

                'Authentication Mode
                Dim strAuthType As String
                With .AuthMode

                    ' The auth type is kept in strAuthType for the server-list decision further
                    ' down, which builds entries from the source only when it equals "Server".
                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'Server Setting
                    With .ServerSetting
                        'Function Limit 
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The scan-to-USB flag is already Boolean in the source and is copied
                            ' directly rather than converted.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '2009/08/18 復元対応の為追加 ---S
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The server-side *2 strings come from the source's Boolean
                                ' IsEnable* properties, not from the string flags converted above,
                                ' and take only "All" or "Off". For example, IsEnableCopy True
                                ' gives EnableCopy2 "All".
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
                            '2009/08/18 復元対応の為追加 ---E

                        End With ' Function Limit End
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Active Directoryドメイン情報の移行
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Every Active Directory domain entry is copied into the freshly created
                        ' V53 domain list, with no cap on the count, so entries from a reused dest
                        ' are not kept. The source list must not be Nothing.
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex), Nothing))
                        Next

                        Dim ServerInfo As CAuthenticationServerInfo   '認証サーバー設定値クラス
                        ' intEntryNo is the next free slot number in the 20-slot server list; it
                        ' stays 1 when no entry is built from the source.
                        Dim intEntryNo As Integer = 1

                        '認証サーバー設定を作成する
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                        ' Entries come from the source only for auth type "Server" with one of the
                        ' three server types below. Any other combination leaves the whole list to
                        ' the blank padding further down.
                        If (strAuthType = "Server") Then

                            '※「DLDATA_INQ.GET_INT」の情報を認証サーバー設定(その他の認証)とする為実装

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain value itself, whereas Nds and Ntlm below use "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intEntryNo = 2

                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' Slot 1 is taken by the main server setting, so at most
                                        ' 19 domain entries (indexes 0 to 18) are added and the
                                        ' rest are dropped. For example, 25 domains add 19 entries
                                        ' and leave intEntryNo at 21, so no padding follows.
                                        If intIndex < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex)))
                                            intEntryNo = intEntryNo + 1
                                        End If

                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intEntryNo = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intEntryNo = 2

                            End Select

                        End If

                        ' Pads the list with blank entries numbered intEntryNo to 20, so it always
                        ' ends with 20 entries. Three Active Directory domains give four built
                        ' entries and blanks 5 to 20; Nds or Ntlm give one entry and blanks 2 to
                        ' 20; no built entries give blanks 1 to 20.
                        If intEntryNo <= 20 Then

                            '残りの件数(~20)まで空文字の設定情報を追加する
                            For intIndex = intEntryNo To 20

                                ' Blank entries set only Index; every other field keeps the
                                ' CAuthenticationServerInfo defaults, and SetEditFlag is not
                                ' applied to them.
                                ServerInfo = New CAuthenticationServerInfo
                                ServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(ServerInfo)

                            Next

                        End If

                    End With ' Server Setting END

                End With ' Authentication Mode END

                'Track Mode
                With .TrackMode
                    ' Track mode carries a single type value, copied as it is.
                    .TrackType = source.TrackMode.TrackType

                End With ' Track Mode End

                '公開ユーザー設定
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied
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

                    'Function Limit
                    With .FunctionLimit
                        ' As in the server block, string flags become Booleans and the scan-to-USB
                        ' flag is copied directly.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '2009/08/18 復元対応の為追加 ---S
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            '2009/12/10 復元対応の為変更 ---S
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Print, print-send and copy share one rule read from the source's
                                ' print flags: colour printing allowed gives "All", otherwise
                                ' black-and-white allowed gives "BlackOnly". With the function on
                                ' but neither allowed, the *2 value is not assigned here and keeps
                                ' what dest already held.
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                            '2009/12/10 復元対応の為変更 ---E
                        Else
                            ' A disabled function always gives "Off", whatever the colour settings
                            ' are.
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then

                            '2009/12/10 復元対応の為変更 ---S
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            '2009/12/10 復元対応の為変更 ---S
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Scan and fax-send depend only on ColorSend.IsSend and always
                                ' receive a value: colour send on gives "All", off gives
                                ' "BlackOnly". For example, IsEnableScan True with IsSend False
                                ' gives "BlackOnly".
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                            '2009/12/10 復元対応の為変更 ---E
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then

                            '2009/12/10 復元対応の為変更 ---S
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                            '2009/12/10 復元対応の為変更 ---E
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            '2009/12/10 復元対応の為変更 ---S
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                            '2009/12/10 復元対応の為変更 ---E
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '2009/08/18 復元対応の為追加 ---E


                    End With ' Function Limit End

                    'Total Print
                    With .TotalPrint
                        ' Limits are copied unchanged; only the on/off flags pass through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With ' Total Print End

                    'BW Print
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' These IsPrint values are written after the *2 strings were derived, but
                        ' those derivations read the source's own IsPrint properties, so the order
                        ' of these blocks does not affect them.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)   '2009/12/10 復元対応の為追加
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With ' Bw Print End

                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)   '2009/12/10 復元対応の為追加
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With ' Color Print END


                    'User Color Send
                    With .ColorSend
                        ' IsSend comes from the source's Send string, so an empty value means
                        ' False.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With ' User Color Send END

                End With ' 公開ユーザー設定

            End With '.Device.UserAuth.CAuthSetting

            ' Returns the same object that the ByRef dest argument now holds.
            Return dest

        End Function 'ConvertItem

        ''' <summary>
        ''' Active Directoryドメイン情報
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' dest is created when Nothing and, being ByRef, handed back to the caller too; Index,
            ' Entry and domain name are copied as they are, with Entry left as a string.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function 'ConvertList

        ''' <summary>
        ''' Builds the slot-1 server entry from the main server setting, naming it after the AD
        ''' domain, NDS tree or NTLM domain according to ServerType. Any other ServerType returns an
        ''' entry with none of these fields set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim result As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With result
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Index is fixed at "1" because this entry always fills the first slot of
                        ' the list ConvertItem builds.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag takes EditFlag ByRef, so an OnError value on the new entry
                        ' is written back as Appended.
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
            End With ' result End

            Return result

        End Function 'ConvertList

        ''' <summary>
        ''' Builds one Active Directory server entry from a domain entry. It keeps the domain's own
        ''' Index and turns its Entry string into IsEntryInfo, where an empty value gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim result As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With result
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With ' result End

            Return result

        End Function 'ConvertList

        ''' <summary>
        ''' Only OnError is changed, to Appended; every other value is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class

End Namespace
