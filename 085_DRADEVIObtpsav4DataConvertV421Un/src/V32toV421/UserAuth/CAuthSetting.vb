' Converts a V32 user-authentication setting object into its V421 counterpart. ConvertItem copies
' each section field by field and turns source flags into Booleans through
' Common.CCommon.ChengeBoolean. It rebuilds the Active Directory domain list with the two-argument
' ConvertList, then builds an authentication server list of exactly 20 entries. The one-argument
' ConvertList overloads make that list's entries: the server-setting overload gives the primary
' entry at Index "1", and the domain-info overload gives the extra Active Directory entries. Both
' call SetEditFlag, so an entry whose flag reads Deleted is marked Appended instead, and no method
' keeps state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v3


Namespace V32toV421.UserAuth
''' <summary>
''' Holds Shared conversion routines only; it shares its name with the V32 and V421 data classes it
''' converts, so those are written with full namespace paths throughout.
''' </summary>
Public Class CAuthSetting
#Region " ConvertItem() "
    ''' ------------------------------------------------------------------------
    ''' <summary>
    '''     Convert an object A to object B.
    ''' </summary>
    ''' <param name="source">Source object.</param>
    ''' <param name="dest">Destination object.</param>
    ''' <remarks>
    ''' Work:Add parameter.(Jxxxxx FWxxxxx)<br/>
    ''' </remarks>
    ''' ------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
                                               ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting) _
                       As DataObjectV421.Device.UserAuth.CAuthSetting


        ' Scratch variable, newly created for each blank padding entry added to the server list.
        Dim uAuthenticationServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Next server-list slot still to be filled; after the conversion branch it tells the
        ' padding loop where to start.
        Dim nListNo As Integer = 0
        ' Copy of the source auth type, read later inside the nested With blocks to decide whether
        ' real server entries are built.
        Dim sAuthType As String
        Dim intCount As Integer

        ' dest is ByRef, so when the caller passes Nothing the new instance is written back into
        ' the caller's variable as well as returned.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.CAuthSetting
        End If

        ' Sub-objects of dest such as CommonMode and AuthMode are filled in place, so they must
        ' already exist; source and its nested sections must not be Nothing either, or the first
        ' access throws a NullReferenceException.
        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'ID = "047609"(ID="0047461")
            ' * パラメータの追加(Jxxxxx FWxxxxx)
            ' ******************************************************
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction        ' ID="047461"
                ' Source flags pass through ChengeBoolean before landing in the V421 Is... Boolean
                ' properties, while plain values such as LimitAction are copied unchanged.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)    ' ID="047467"
                ' ID="047609"
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                ' ******************************************************
            End With

            With .AuthMode
                sAuthType = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType                ' ID="047465"
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser   ' ID="047466"
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' サーバー設定
                With .ServerSetting
                    ' The six older function flags go through ChengeBoolean, while
                    ' IsEnableScanToUsb is copied directly, the source property already carrying
                    ' the Is... form.
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)          ' ID="047473"（印刷）  
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)           ' ID="047475"（スキャン）
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)    ' ID="047474"（FAX）
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)          ' ID="047477"（コピー
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)       ' ID="047476"（プリントスキャン）         
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)          ' ID="047478"（BOX）
                        ' ------------------------------------------------------------------------
                        ' メディアスキャン
                        ' ------------------------------------------------------------------------
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    .ServerType = source.AuthMode.ServerSetting.ServerType                      ' ID="047534"
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain    ' ID="047536"
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain                      ' ID="047540"
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree                            ' ID="047542"
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext                      ' ID="047543"
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword  ' ID="047544"
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces whatever dest held, so converting into an existing
                    ' object does not pile up duplicate domain entries.
                    .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Passing Nothing as dest makes the two-argument overload allocate a fresh
                        ' V421 domain object for each source entry.
                        .ActiveDirectoryDomainInfoList.Add ( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount),Nothing))
                    Next

                    ' Default start: with no primary server entry, padding begins at slot 1.
                    nListNo = 1


                    ' Also replaced with a new list; every branch ends with exactly 20 entries,
                    ' e.g. a non-Server auth type gets 20 blank entries with Index "1" to "20".
                    .AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the exact string "Server" builds real server entries; any other auth
                    ' type leaves nListNo at 1.
                    If sAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Active Directory takes the source's default domain as
                                ' DefaultServer, whereas Nds and Ntlm point DefaultServer at the
                                ' primary entry "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Primary entry from the server-setting overload, which sets Index
                                ' "1" for each known server type.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nListNo = 2
                                For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps domain entries at 19, so together with the primary
                                    ' entry the list never passes 20; e.g. 25 source domains add
                                    ' only the first 19 and leave nListNo at 21, so no padding
                                    ' follows.
                                    If intCount < 19 Then
                                        ' These entries keep the Index carried by the source
                                        ' domain object, not nListNo; nListNo only counts them so
                                        ' padding starts after them, e.g. 3 domains give nListNo 5
                                        ' and padding slots 5 to 20.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                        nListNo += 1
                                    End If
                                Next
                                
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nListNo = 2

                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nListNo = 2

                            ' An unrecognised server type adds no primary entry, so all 20 slots
                            ' are padded.
                            Case Else
                                ' *****未定義Case
                        End Select
                    End If

                    ' 後続リストを初期データで追加
                    If nListNo <= 20 Then
                        ' Fills the remaining slots up to 20 with default entries whose Index is
                        ' the slot number as a string; when nListNo is 21 the range is empty.
                        For intCount = nListNo To 20
                            uAuthenticationServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            uAuthenticationServerInfo.Index = intCount.ToString()
                            .AuthenticationServerInfoList.Add(uAuthenticationServerInfo)
                        Next
                    End If
                
                End With

            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType             ' ID="047545"
            End With

            ' Public user settings are copied section by section; OverWritePassword and Password
            ' pass through unchanged.
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo                                           ' ID="047551"
                .UserType = source.PublicUserSetting.UserType                                       ' ID="047552"
                .Address = source.PublicUserSetting.Address                                         ' ID="047553"
                .UserName = source.PublicUserSetting.UserName                                       ' ID="047554"
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType                         ' ID="047555"
                .TrackID = source.PublicUserSetting.TrackID                                         ' ID="047556"
                .TrackName = source.PublicUserSetting.TrackName                                     ' ID="047557"
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)       ' ID="047583"
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)        ' ID="047585"
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)  ' ID="047586"
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)       ' ID="047587"
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)    ' ID="047584"
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)        ' ID="047588"

                    ' ------------------------------------------------------------------------
                    ' メディアスキャン
                    ' ------------------------------------------------------------------------
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                ' Quota sections follow one pattern: Limit values are copied as they are, while
                ' on/off and allow flags go through ChengeBoolean; BwPrint, ColorPrint and
                ' ColorSend do the same.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit                                  ' ID="047589"
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn) ' ID="047590"
                End With

                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit                                     ' ID="047592"
                End With

                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn) ' ID="047594"
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)     ' ID="047595"
                    .Limit = source.PublicUserSetting.ColorPrint.Limit                                    ' ID="047596"
                End With

                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        ' Returns the same instance dest now refers to, so callers may use either.
        Return dest
    End Function
#End Region


#Region " ConvertList() "
    ' ------------------------------------------------------------------------
    ' Converting from v32 to v421
    ' ------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                              ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                      As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' As in ConvertItem, a Nothing dest is replaced by a new object that the caller sees
        ' through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            ' Straight copy into the V421 domain-list type; Entry keeps its source form here,
            ' unlike the server-list overload, which converts it with ChengeBoolean.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest
    End Function
#End Region

#Region " ConvertList() "
    ' ------------------------------------------------------------------------
    ' Converting from v32 to v421
    ' ------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                   As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Returns a new entry on every call; only the three known server types fill it in.
        Dim uAuthenticationServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With uAuthenticationServerInfo
            ' Each known type gets Index "1" and marks the entry as registered. ServerName comes
            ' from the field that identifies the server: the domain for ActiveDirectory and Ntlm,
            ' the tree for Nds.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' Writes into the nested ActiveDirectoryInfo, NdsInfo or NtlmInfo object of
                    ' the new entry, so that object must exist once the entry is constructed.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is handed over ByRef; if it is a property, Visual Basic copies the
                    ' value in and writes the result back after the call.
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

                    ' **** 未定義Case
            End Select
        End With

        ' For any other server type the entry comes back with its constructor defaults, and
        ' SetEditFlag is not called on it.
        Return uAuthenticationServerInfo
    End Function
#End Region

#Region " ConvertList() "
    ' ------------------------------------------------------------------------
    ' Converting from v32 to v421
    ' ------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                      As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds one extra Active Directory server entry from a domain-list item; ConvertItem
        ' calls it only in its Active Directory branch.
        Dim uAuthenticationServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With uAuthenticationServerInfo
            .Index = source.Index
            ' Entry becomes the IsEntryInfo Boolean, and ServerName mirrors the domain, as in the
            ' primary Active Directory entry.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return uAuthenticationServerInfo
    End Function
#End Region

#Region " SetEditFlag() "
    ' ------------------------------------------------------------------------
    ' Set EditFlag Method
    ' ------------------------------------------------------------------------
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
        ' Only Deleted is changed, to Appended; every other flag value is left as it was.
        Select Case enmEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted : enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
#End Region


End Class
End Namespace
