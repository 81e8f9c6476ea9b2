' Converts the V31 user-authentication settings into the V54 form, filling a destination object
' section by section: common mode, auth mode with its server settings, track mode and the public
' user. V31 string flags become Booleans through CCommon.ChengeBoolean. The per-function
' permission levels are derived as "All", "BlackOnly" or "Off" from the source's Boolean flags and
' colour settings. For server authentication, the ConvertList overloads turn the main server
' setting and each Active Directory domain into authentication-server entries, and ConvertItem
' pads that list with empty numbered entries up to index 20. ConvertItem reads every source
' section without null checks, so the whole V31 tree must be populated.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV54.Common

Namespace V31toV54.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place, creating it when Nothing is passed; since dest is ByRef, the
        ''' caller's variable receives the new object and the same object is returned. i is shared
        ''' by both loops below, and startIndex tracks the next server slot the padding loop will
        ''' fill.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting) As DataObjectV54.Device.UserAuth.CAuthSetting

            Dim SubObject As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim i As Integer = 0
            Dim startIndex As Integer

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag goes through CCommon.GetEditFlag because the V31 and V54 enums are
                ' separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' Kept in a local for the "Server" test made further down inside the
                    ' ServerSetting block.
                    Dim AuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The V54 Boolean flags come from the V31 string fields, so an empty
                            ' string means disabled.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The level strings are derived from the source's Boolean IsEnable
                            ' properties instead. For the server setting there are only two
                            ' levels: "All" when the function is enabled and "Off" otherwise.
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list is always built, and each V31 domain entry is copied through
                        ' the two-argument ConvertList with Nothing, so every entry is a new
                        ' object. An empty source list leaves it empty, but a Nothing list throws
                        ' on Count.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), _
                                            Nothing) _
                                 )
                        Next
                        '変換後のサーバー設定の作成--------------------------------------------------------------------------
                        startIndex = 1
                        ' The V54 server list is rebuilt from scratch. startIndex stays at 1 when
                        ' AuthType is not "Server" or the server type is none of the three
                        ' handled, so the list then holds only the 20 empty padding entries.
                        .AuthenticationServerInfoList = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If AuthType = "Server" Then
                            Dim serverType As String = source.AuthMode.ServerSetting.ServerType
                            'サーバー　関連付け　active Directory
                            If serverType = "ActiveDirectory" Then

                                ' For Active Directory the default server is the default domain
                                ' name, while Nds and Ntlm use "1", the index ConvertList gives
                                ' their single entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Slot 1 holds the main server converted from the server setting,
                                ' before any domain entries.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                startIndex = 2
                                'active Directory　ドメインるく
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains are added, so together with the main
                                    ' server the list never passes 20 entries, and each domain
                                    ' added moves startIndex on by one. Example: 3 domains give
                                    ' startIndex 5, and padding then adds indices 5 to 20, making
                                    ' 20 entries in all. With 25 domains the loop stops adding at
                                    ' 19, startIndex reaches 21 and the padding is skipped.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i) _
                                                             ) _
                                              )
                                        startIndex += 1
                                    End If
                                Next
                            ElseIf serverType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startIndex = 2
                            ElseIf serverType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startIndex = 2
                            End If
                        End If
                        ' Pads with empty entries numbered by position, as strings, from
                        ' startIndex up to 20, so the list holds 20 entries in every branch. For
                        ' Nds or Ntlm, startIndex 2 gives entries "2" to "20" after the main
                        ' server.
                        If startIndex <= 20 Then
                            For i = startIndex To 20
                                SubObject = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                SubObject.Index = i.ToString
                                .AuthenticationServerInfoList.Add(SubObject)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print level: when printing is enabled, colour printing allowed gives
                        ' "All"; otherwise black-and-white printing allowed gives "BlackOnly". If
                        ' neither source IsPrint is True, EnablePrint2 is not assigned and keeps
                        ' whatever dest already held. Example: enabled, ColorPrint.IsPrint False
                        ' and BwPrint.IsPrint True give "BlackOnly". The source's IsPrint
                        ' properties are read here, not the Print strings converted further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same rule as print, keyed on its own enable flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends on colour sending alone: enabled with colour sending gives
                        ' "All" and enabled without it gives "BlackOnly", so unlike print this
                        ' level is assigned on every path.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print colour settings, with the same unassigned case when
                        ' neither IsPrint is True.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan and is assigned on every path.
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

                    ' Limits are copied as they are, while the on/off and permission strings are
                    ' turned into Booleans, so an empty V31 value becomes False.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies one Active Directory domain entry, keeping Index and Entry as the V31 strings.
        ''' dest is created when Nothing is passed, and because it is ByRef the caller's variable
        ''' receives it.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot-1 server entry from the main server setting: Index "1", marked as an
        ''' entry, with the server name taken from the AD domain, the NDS tree or the NTLM domain
        ''' according to server type. Any other server type returns a new entry with none of these
        ''' set; ConvertItem calls this only for the three handled types.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim destinationInfo As New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With destinationInfo
                Select Case source.ServerType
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
            Return destinationInfo
        End Function

        ''' <summary>
        ''' Turns one AD domain into a server entry, keeping its source Index rather than a list
        ''' position. Its Entry string decides IsEntryInfo, so an empty Entry gives False.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim destinationInfo As New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With destinationInfo

                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With
            Return destinationInfo
        End Function

        ''' <summary>
        ''' Takes the flag ByRef, but its only case writes back Appended when the flag is already
        ''' Appended, so every value leaves as it came in.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
