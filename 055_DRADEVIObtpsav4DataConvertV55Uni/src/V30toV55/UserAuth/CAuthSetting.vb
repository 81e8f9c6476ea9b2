' Converts a V30 user-authentication setting into its V55 form. ConvertItem walks the common mode,
' the auth mode with its server settings, the track mode and the public-user settings. It
' translates edit flags and string flags through CCommon and derives the V55 "All", "BlackOnly"
' and "Off" function-limit strings from the source's Boolean flags. For the server section it uses
' the three ConvertList overloads: one copies Active Directory domain entries, and the other two
' build authentication-server entries from the server setting and from each domain entry. New
' server entries pass their edit flag through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Common

Namespace V30toV55.UserAuth

    ''' <summary>
    ''' CAuthSetting変換クラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting変換処理
        ''' </summary>
        ''' <param name="source">転送元のSourceオブジェクト</param>
        ''' <param name="dest">転送先のdestオブジェクト</param>
        ''' <param name="IsMonochrome">モノクロ機の場合はTrue</param>
        ''' <returns>転送先のオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting

            ' nLoop is reused by every loop below; nIndex holds the next free slot number in the
            ' authentication-server list.
            Dim nLoop As Integer
            Dim nIndex As Integer

            ' Creates dest when the caller passes Nothing; because dest is ByRef, the caller's
            ' variable then refers to the new object, which is also the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting
            End If

            Dim strAuthType As String
            ' The With blocks assign into dest's nested objects (CommonMode, AuthMode,
            ' ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its parts) without
            ' creating them, so they must already exist; each source part is likewise read without
            ' Nothing checks.
            With dest

                ' An unmapped V30 edit flag comes back from GetEditFlag as the V55 enum's default
                ' value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '-------------------------------------------------------------------------
                ' CommonMode 
                '-------------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean turns empty or missing text into False; text CBool cannot
                    ' parse raises an exception and stops the whole conversion.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '-------------------------------------------------------------------------
                ' AuthMode
                '-------------------------------------------------------------------------
                With .AuthMode
                    ' AuthType is kept in a local because inside the nested With .ServerSetting
                    ' block below, a leading dot refers to the server setting, not to the auth
                    ' mode.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '-----------------------------------------------
                    ' ServerSetting
                    '-----------------------------------------------
                    With .ServerSetting
                        ' FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            '-------------
                            ' Copy
                            '-------------
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '-------------
                            ' Scan
                            '-------------
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            '-------------
                            ' PrintSend
                            '-------------
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            '-------------
                            ' FaxSend
                            '-------------
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            '-------------
                            ' Print
                            '-------------
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With '// ~FunctionLimit
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Every source domain entry is copied into the V55 domain list with no
                        ' limit on count; passing Nothing makes ConvertList create each new entry.
                        For nLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                          ConvertList( _
                                                  source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nLoop), Nothing _
                                                 ) _
                                         )
                        Next

                        ' AuthenticationServerInfoList
                        nIndex = 1
                        ' The list is rebuilt from empty, and the steps below always leave exactly
                        ' 20 entries in it: real server entries first, then blank placeholders.
                        .AuthenticationServerInfoList = New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only an auth type equal to "Server" gets real entries; any other type,
                        ' or a server type other than the three below, leaves nIndex at 1 and
                        ' DefaultServer unassigned.
                        If strAuthType = "Server" Then
                            Select Case ( _
                                          source.AuthMode.ServerSetting.ServerType _
                                        )
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is set to the
                                    ' default domain name rather than to a slot number.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The main server entry always has Index "1", so domain
                                    ' entries begin at slot 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nIndex = 2
                                    For nLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domain entries are added, so with the
                                        ' main entry there are at most 20. Each added entry keeps
                                        ' the Index of its source entry, while nIndex only counts
                                        ' slots. Example: 3 domains fill slots 1 to 4 and leave
                                        ' nIndex 5; 25 domains stop at 19 and leave nIndex 21.
                                        If (nLoop < 19) Then
                                            .AuthenticationServerInfoList.Add( _
                                                          ConvertList( _
                                                                   source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nLoop) _
                                                                  ) _
                                                         )
                                            nIndex = nIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm contribute a single entry with Index "1" and
                                    ' point DefaultServer at it.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nIndex = 2
                            End Select
                        End If

                        ' Pads with blank entries numbered from nIndex through 20. Example: 3
                        ' domains leave nIndex 5 and add 16 blanks, 20 in total; Nds or Ntlm add
                        ' 19 blanks numbered "2" to "20"; no server entry adds 20 numbered "1" to
                        ' "20"; nIndex 21 skips padding.
                        If nIndex <= 20 Then
                            For nLoop = nIndex To 20
                                Dim tmp As New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                tmp.Index = nLoop.ToString()
                                .AuthenticationServerInfoList.Add(tmp)
                            Next
                        End If

                    End With '// ~"ServerSetting

                End With '// ~"AuthMode
                '-------------------------------------------------------------------------
                ' TrackMode
                '-------------------------------------------------------------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '-------------------------------------------------------------------------
                ' PublicUserSetting
                '-------------------------------------------------------------------------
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
                    ' FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        '-----------
                        ' FaxSend
                        '-----------
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        '-----------
                        ' Scan
                        '-----------
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On colour machines, print, print-send and copy also take their level
                        ' from the source's print flags: colour print allowed gives "All",
                        ' otherwise black-and-white print allowed gives "BlackOnly". When the
                        ' function is enabled but neither print flag is True, the field is not
                        ' assigned and keeps whatever value dest already had.
                        If IsMonochrome = False Then
                            '-----------
                            ' Print
                            '-----------
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            '-----------
                            ' PrintSend
                            '-----------
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            '-----------
                            ' Copy
                            '-----------
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            '-----------
                            ' Copy
                            '-----------
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' Monochrome machines ignore the colour and black-and-white print
                                ' flags, so copy, print and print-send are simply "All" or "Off".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '-----------
                            ' Print
                            '-----------
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            '-----------
                            ' PrintSend
                            '-----------
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With '// ~Function
                    '-----------
                    ' TotalPrint
                    '-----------
                    With .TotalPrint
                        ' These limit blocks read the source's string flags, while the derived
                        ' strings above read the source's Boolean flags; converting these blocks
                        ' after the function limits therefore does not change the function-limit
                        ' results.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '-----------
                    ' BwPrint
                    '-----------
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '-----------
                    ' ColorPrint
                    '-----------
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '-----------
                    ' ColorSend
                    '-----------
                    With .ColorSend
                        ' dest's ColorSend is converted from the source's Send string; the fax and
                        ' scan choices above read the source's own IsSend flag instead.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With '// ~PublicUserSetting

            End With '//~AuthSetting

            Return dest
        End Function


        ''' <summary>
        ''' Copies one Active Directory domain entry field by field; like ConvertItem, it creates
        ''' dest when passed Nothing and returns that same object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting _
                                          ) As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the main authentication-server entry from the server setting, always with
            ' Index "1" and marked as an entry; it relies on the nested ActiveDirectoryInfo,
            ' NdsInfo and NtlmInfo objects existing on a new instance.
            Dim tmp As New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With tmp
                ' The server name comes from the field that matches the type: the Active Directory
                ' domain, the NDS tree, or the NTLM domain. An unrecognised type returns an entry
                ' holding only its constructor defaults.
                Select Case (source.ServerType)
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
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

            Return tmp
        End Function


        Public Shared Function ConvertList(ByVal _
                                           source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' Turns one domain entry into an Active Directory server entry, keeping the source
            ' Index and converting the Entry string, so empty text means the slot is not an entry.
            Dim tmp As New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With tmp
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return tmp
        End Function

        ''' <summary>
        ''' FD 3000切り替え対応
        ''' EditFlagが4だった場合、1に置き換える
        ''' </summary>
        ''' <param name="enmEditFlag">Edit Flag Const</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
            ' Only Modified is matched; any other flag value leaves enmEditFlag untouched.
            Select Case (enmEditFlag)
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class

End Namespace
