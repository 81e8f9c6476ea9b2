' Converts the V30 user-authentication settings into the V60 form. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode, then public
' user. Along the way it turns the V30 string flags into Booleans through ChengeBoolean and
' derives the newer All/BlackOnly/Off function-limit strings. It also builds an
' authentication-server list that always ends with exactly 20 entries. The ConvertList overloads
' build the single list entries, and SetEditFlag adjusts their edit flag.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV60.Common.CCommon

Namespace V30toV60.UserAuth
Public Class CAuthSetting

    '-----------------------------------------------------------------------
    '　機能：AuthSettingをV30からV60へコンバートする
    '　　　：変換先データがNothingの場合、変換先データを新規作成する
    '　引数：source          - 変換元データ
    '　　　：dest            - 変換後データ
    '　戻値：CAuthSetting     - Auth-AuthSetting 変換後データ
    '-----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
        ' One loop counter is reused by the domain-list copy and the server-list build.
        Dim index As Integer = 0
        ' Callers such as DataDatatoV60 pass Nothing, in which case a new V60 object is made.
        ' Because dest is ByRef, the caller's variable is updated as well.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' Every source section read below (CommonMode, AuthMode, ServerSetting, FunctionLimit,
            ' TrackMode, PublicUserSetting and its children) is dereferenced without checks. Each
            ' must therefore be non-Nothing, or a NullReferenceException stops the conversion.
            .EditFlag = GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
                ' Kept in a local because, after the nested With blocks, it decides whether any
                ' server entries go into AuthenticationServerInfoList.
                Dim AuthType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                '<<サーバ認証情報
                With .ServerSetting
                    With .FunctionLimit
                        ' Each string flag becomes a Boolean through ChengeBoolean. A text that is
                        ' not empty, True/False or a number throws and aborts the whole
                        ' conversion.
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        'v4.2用追加
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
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
                    ' This list is rebuilt from scratch and copied one entry for one, with no
                    ' 19-entry cap. Each entry is made by the two-argument ConvertList overload.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index), Nothing))
                    Next
                    Dim nIndex As Integer
                    ' nIndex is the number the first blank padding entry will get; 1 means no
                    ' server entry has been added yet.
                    nIndex = 1
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    Dim serverType As String
                    ' Server entries are added only for Server authentication with one of the
                    ' three known server types. Any other combination leaves the list empty and
                    ' DefaultServer unset before the padding step.
                    If AuthType = "Server" Then
                        ' ActiveDirectory
                        serverType = source.AuthMode.ServerSetting.ServerType
                        If serverType = "ActiveDirectory" Then
                            ' For Active Directory, the default server is the default domain name
                            ' itself, not an index.
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            nIndex = 2
                            ' Domain entries after the 19th are skipped, so the list never exceeds
                            ' 20. Example: with 3 domain entries nIndex ends at 5, and blanks 5
                            ' through 20 are added, giving 1 + 3 + 16 = 20. With 19 or more
                            ' entries nIndex ends at 21 and no padding happens. The copied entries
                            ' keep the source's Index string, while nIndex only counts them.
                            For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                If index < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                                    nIndex = nIndex + 1
                                End If
                            Next index
                        ElseIf serverType = "Nds" Then ' NDS
                            ' "1" matches the Index that the one-argument ConvertList gives the
                            ' single NDS entry. The NTLM branch below follows the same rule.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            nIndex = 2
                        ElseIf serverType = "Ntlm" Then ' NTLM
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            nIndex = 2
                        Else
                        End If
                    Else
                    End If
                    ' Pads the list with blank entries numbered nIndex through 20, and only while
                    ' nIndex is at most 20. With NDS, nIndex is 2, so 19 blanks numbered 2–20 give
                    ' 20 entries. With no server, 20 blanks numbered 1–20 are added.
                    If nIndex <= 20 Then
                        For index = nIndex To 20
                            ' Blank entries carry only their Index; every other field keeps the
                            ' V60 object's defaults.
                            Dim objServerInfo As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objServerInfo.Index = index.ToString()
                            .AuthenticationServerInfoList.Add(objServerInfo)
                        Next index

                    End If
                End With
                '>>サーバ認証情報
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            ' The public user's identity, password and tracking fields are copied unchanged.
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

                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    'v4.2.1変換処理
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'モノクロ複合でない時
                    If (IsMonochrome = False) Then
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        ' A monochrome device has no colour grade, so an enabled function is
                        ' simply "All". Fax send and scan above are graded the same way on both
                        ' device kinds.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                    End If

                End With
                ' Limits are copied unchanged, while the V30 string flags become Booleans, with an
                ' empty string giving False.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies a domain entry field for field into dest, creating dest when Nothing is passed. Index
    ''' and Entry keep their source values unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then
            dest = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds the first server entry, always numbered "1" and with IsEntryInfo True. The server
    ''' name comes from the field that matches the type: the domain for Active Directory, the tree
    ''' for NDS, the domain for NTLM. A server type outside these three returns an entry with every
    ''' field at its default.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objServerInfo As New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' ActiveDirectory
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The flag is passed ByRef, so SetEditFlag rewrites the new entry's flag in
                    ' place.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    ' NDS
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)
                Case "Ntlm"
                    ' NTLM
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
            End Select
        End With
        Return objServerInfo
    End Function
    ''' <summary>
    ''' Turns one extra Active Directory domain into a server entry that keeps the source Index. The
    ''' string Entry flag is converted with ChengeBoolean, so an empty Entry means the entry is not
    ''' set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objServerInfo As New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objServerInfo
            .Index = source.Index
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return objServerInfo
    End Function

    ''' <summary>
    ''' Only Registered is changed, to Appended; every other flag is left as it is. EEditFlag here
    ''' is the V60 enum imported at the top of the file.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
        Select Case enmEditFlag
            Case EEditFlag.Registered ' ◇化
                ' V60には、disableの項目は無い
                enmEditFlag = EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
