' Converts V30 user-authentication settings into the V53 form, copying common, auth, track and
' public-user settings field by field. Text flags become Booleans through CCommon.ChengeBoolean,
' while the new three-state limits (All, BlackOnly, Off) are derived from the source's Boolean
' flags, its colour settings and whether the device is monochrome. ConvertItem drives the work and
' calls the ConvertList overloads to build Active Directory domain entries and authentication
' server entries. Each server entry passes through SetEditFlag, which turns Registered into
' Modified, and the server list always ends with exactly 20 entries.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V30toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, created when Nothing, and also returns it, so callers can use either the
        ''' ByRef argument or the result. IsMonochrome changes only how the public user's print,
        ''' print-send and copy limits are derived. The domain and server lists are both replaced
        ''' with new lists, so any entries dest held before are dropped.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            Dim iServerSettingCnt As Integer
            Dim iActiveDirectoryDomainInfoListCnt As Integer

            'データクラスのインスタンス作成
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If
            '値の変換
            With dest
                ' Maps the V30 edit flag by name; a flag with no matching case becomes the V53
                ' enum's zero value.
                .EditFlag = v4.DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                With CType(dest, v4.DataObjectV53.Device.UserAuth.CAuthSetting).CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Keeps the source auth type for the later test that decides whether any real
                ' server entry is built.
                Dim AuthTypeCheck As String
                With CType(dest, v4.DataObjectV53.Device.UserAuth.CAuthSetting).AuthMode
                    AuthTypeCheck = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            ' Each text flag becomes a Boolean, with empty or Nothing text giving
                            ' False.
                            .IsEnablePrint = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'SVF-24 利用制限(新API) 
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        ' Server type and the domain, tree and context values are copied as text
                        ' and also feed the server entries built below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces the one in dest, and each source domain is copied
                        ' into a fresh object because ConvertList is given Nothing as its dest.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        For iActiveDirectoryDomainInfoListCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iActiveDirectoryDomainInfoListCnt), Nothing))
                        Next

                        ' Counts from 1, and each real server entry added moves it up by one.
                        ' After the Select it is therefore one more than the entries present, and
                        ' it marks the first index to pad.
                        iServerSettingCnt = 1
                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Real server entries are built only for Server authentication; any other
                        ' auth type, or a server type not listed below, leaves the list to be
                        ' filled entirely with 20 blank entries.
                        If AuthTypeCheck = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    ' Active Directory: slot 1 comes from the server setting
                                    ' itself, and DefaultServer takes the default domain name
                                    ' rather than an index.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iServerSettingCnt = 2
                                    '一気に変換する方法が分からずループ使用
                                    For iActiveDirectoryDomainInfoListCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains, at positions 0 to 18, are
                                        ' added, so together with slot 1 the list holds at most 20
                                        ' real entries. For example, 25 domains give 19 added and
                                        ' a counter of 21, so no padding follows. These entries
                                        ' keep the Index stored in the source domain, not the
                                        ' counter value.
                                        If iActiveDirectoryDomainInfoListCnt < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iActiveDirectoryDomainInfoListCnt)))
                                            iServerSettingCnt += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM carry a single server entry, built with Index
                                    ' 1, so DefaultServer points at that index.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iServerSettingCnt = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iServerSettingCnt = 2
                            End Select

                        End If

                        ' Pads the list up to 20 entries. For example, Active Directory with 3
                        ' domains leaves the counter at 5, so 16 blanks with Index 5 to 20 are
                        ' added, for 20 in total. When the counter has reached 21 the loop is
                        ' skipped.
                        If iServerSettingCnt <= 20 Then
                            For cnt As Integer = iServerSettingCnt To 20
                                ' A new object on each pass, so every padding slot is independent;
                                ' only its Index is set.
                                Dim objAuthenticationServerInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = cnt.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                ' Track type is copied unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' Identity, password and tracking fields of the public user are copied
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

                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend) ' SVF-18 
                        .IsEnableBox = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        'SVF-24 利用制限(新API) 
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, print, print-send and copy use the colour and
                        ' black-and-white print flags: colour allowed gives All, otherwise
                        ' black-and-white allowed gives BlackOnly. If the function is enabled but
                        ' neither flag is set, the limit is not assigned and keeps whatever dest
                        ' already held.
                        If IsMonochrome = False Then
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device colour does not apply, so each limit is
                            ' simply All when enabled and Off when not.
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With

                    ' Count limits and on/off flags for total, black-and-white and colour printing
                    ' are carried over, with their text flags converted to Booleans.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With

            ' This is the same object the caller sees through the ByRef dest.
            Return dest
        End Function
        ''' <summary>
        ''' Copies index, entry text and domain name into dest, creating it when Nothing;
        ''' ConvertItem always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            '値の変換
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds the first server entry, with Index 1 and IsEntryInfo on, from the V30 server
        ''' setting. The server name comes from the Active Directory domain, the NDS tree or the
        ''' NTLM domain, according to ServerType. A server type matching no case returns a new entry
        ''' with none of these set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"  'ActiveDirectory
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"  'Nds
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"  'Ntlm
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select

            End With
            Return objAuthenticationServerInfo
        End Function
        ''' <summary>
        ''' Turns one V30 Active Directory domain into a server entry. The Index is copied from the
        ''' domain, and IsEntryInfo is parsed from the Entry text, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
                .Index = source.Index,
                .IsEntryInfo = DataConvertV70.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }
            objAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(objAuthenticationServerInfo.EditFlag)
            Return objAuthenticationServerInfo
        End Function
        ''' <summary>
        ''' Only Registered is changed, to Modified; any other value is left as it is. Callers pass
        ''' a property ByRef, which VB handles by copying the value in and writing it back after the
        ''' call, so the change reaches the entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
