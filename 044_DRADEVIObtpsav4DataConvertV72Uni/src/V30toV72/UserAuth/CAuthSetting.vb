' Converts V3.0 user-authentication settings into the V7.2 object model. ConvertItem walks the
' source section by section. It turns V3.0 string flags into Booleans through
' CCommon.ChengeBoolean and derives the "All", "BlackOnly" and "Off" permission strings from the
' source's Boolean flags. It rebuilds two lists: the domain list, through the two-argument
' ConvertList, and a 20-entry authentication server list. That list starts with the server-setting
' entry, then domain entries, then blank padding. SetEditFlag runs on each server entry built by
' ConvertList, so a Registered flag is stored as Appended.
Option Explicit On
Option Strict On

Namespace V30toV72.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place and returns it. When dest is Nothing, a new object is created and,
        ''' since dest is ByRef, written back to the caller. Source and its nested sections are read
        ''' without null checks, so all of them must exist. IsMonochrome only affects how the
        ''' public-user Copy, Print and PrintSend strings are derived.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, _
                                       ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            Dim strAuthType As String
            Dim intListCount As Integer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            With dest

                '========================================
                ' .EditFlag
                '========================================
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '========================================
                ' .CommonMode
                '========================================
                With .CommonMode
                    ' LimitAction is copied as text. The no-auth print and pull-scan strings below
                    ' become Booleans, with an empty source string giving False.
                    .LimitAction = source.CommonMode.LimitAction


                    ''----- 2012.06.06
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                    '----- 2012.06.06
                End With

                '========================================
                ' .AuthMode
                '========================================
                With .AuthMode

                    ' Kept in a local because the server list built later branches on it. Only the
                    ' exact value "Server" adds entries built from the server setting.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            '----- 2012.06.06
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'Copy
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' These strings read the source's Boolean IsEnable properties, not
                                ' the string fields converted just above. At server level they are
                                ' only "All" or "Off"; there is no "BlackOnly" case here.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Scan
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'PrintSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'FaxSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            '----- 2012.06.06
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so converting into an existing
                        ' dest does not stack duplicate domains.
                        .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        ' This is the last index, not the count. An empty source list gives -1,
                        ' and the loop adds nothing.
                        intListCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        For i = 0 To intListCount
                            ' Passing Nothing as dest makes ConvertList create a new V7.2 object
                            ' for every source entry.
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next i

                        '20121025
                        Dim addListCount As Integer = 1
                        ' Recreated for the same reason as the domain list. addListCount is the
                        ' number the first padding entry will get, one past the entries added so
                        ' far. It stays 1 when AuthType is not "Server" or ServerType matches no
                        ' case below, which gives 20 blank entries.
                        .AuthenticationServerInfoList = New DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    '1件目セット
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))

                                    ' The server-setting entry takes slot 1, so numbering for the
                                    ' entries after it starts at 2.
                                    addListCount = 2

                                    '2件目以降セット
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps domain entries at 19, so together with the first
                                        ' entry the list reaches at most 20. With 25 domains, 19
                                        ' are added and addListCount ends at 21, so the padding
                                        ' below is skipped and the list keeps exactly 20 entries.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            addListCount += 1
                                        End If
                                    Next

                                ' Nds contributes a single entry with IsEntryInfo False and no
                                ' Index or server name set. No domain entries follow it.
                                Case "Nds"
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))

                                    addListCount = 2

                                ' Ntlm contributes a single entry named after the NTLM domain.
                                ' ActiveDirectory domain entries are added only in the
                                ' ActiveDirectory case.
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))

                                    addListCount = 2

                            End Select
                        End If

                        ' Pads with blank entries numbered from addListCount to 20. For example,
                        ' ActiveDirectory with 5 domains leaves addListCount at 7, so slots 7 to
                        ' 20 add 14 blanks for 20 entries in all. Padding runs only while
                        ' addListCount is 20 or below.
                        If addListCount <= 20 Then
                            For i = addListCount To 20
                                ' Padding entries carry only their Index. SetEditFlag is not
                                ' applied to them, so their EditFlag keeps the new object's
                                ' default.
                                Dim wkDomainInfo As New DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo()

                                wkDomainInfo.Index = i.ToString()

                                .AuthenticationServerInfoList.Add(wkDomainInfo)
                            Next
                        End If

                    End With

                End With

                .TrackMode.TrackType = source.TrackMode.TrackType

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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        '----- 2012.06.06
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        '----- 2012.06.06
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        '----- 2012.06.06
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan depend on color sending. If the function is enabled
                        ' and ColorSend.IsSend is set, the result is "All". If it is enabled
                        ' without color sending, the result is "BlackOnly". If it is disabled, the
                        ' result is "Off". Both are set before the color/monochrome split, so
                        ' IsMonochrome does not change them.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a color device, an enabled function becomes "All" when the source
                        ' allows color printing, or "BlackOnly" when it allows only
                        ' black-and-white printing. If neither print flag is set, the string is
                        ' not assigned and keeps whatever dest already held.
                        If IsMonochrome = False Then
                            'カラーの場合
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            ' Print-send and copy follow the same two print flags as printing, not
                            ' ColorSend.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '----- 2012.06.06
                        Else

                            'モノクロの場合
                            'Copy
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                ' On a monochrome device the color flags are ignored, and Copy,
                                ' Print and PrintSend are only "All" or "Off". Fax send and scan
                                ' keep the "BlackOnly" case set above.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Print
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If


                            'PrintSend
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                        End If
                    End With

                    With .TotalPrint
                        ' Limit values are copied unchanged; only the on/off strings go through
                        ' ChengeBoolean.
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

                    ' The permission strings above read the source's own ColorSend.IsSend, so
                    ' writing dest's ColorSend last does not affect them.
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies Index, Entry and the domain unchanged. Unlike the one-argument overload used for
        ''' the server list, Entry is not converted to a Boolean here.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the first server-list entry from the V3.0 server setting. ActiveDirectory and
        ''' Ntlm get Index "1", IsEntryInfo True, and the matching domain as both server name and
        ''' domain info. Nds sets only IsEntryInfo False and the edit flag. Any other ServerType
        ''' returns an entry with only its constructor values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo


            'サーバー認証情報1件目作成
            Dim ADInfo1st As New DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ADInfo1st

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .IsEntryInfo = False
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

            Return ADInfo1st

        End Function

        ''' <summary>
        ''' Builds one ActiveDirectory server entry from a V3.0 domain entry. It keeps the source
        ''' Index text and converts Entry through ChengeBoolean, so an empty Entry gives False. Text
        ''' that is neither Boolean nor numeric throws.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim ADInfo As New DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With ADInfo

                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return ADInfo

        End Function

        ''' <summary>
        ''' Rewrites Registered as Appended and leaves any other flag unchanged. Callers pass the
        ''' .EditFlag property ByRef, which VB copies into a temporary and writes back after the
        ''' call, so the entry's property receives the result.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) '----- 2013.03.12

            Select Case enmEditFlag 'swich文(EditFlag)
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered '----- 2013.03.12
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
                    '何もしない
            End Select

        End Sub

    End Class

End Namespace
