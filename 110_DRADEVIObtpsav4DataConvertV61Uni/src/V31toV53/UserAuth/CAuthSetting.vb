' Converts a V31 user authentication setting object into its V53 form. ConvertItem walks the
' source field by field, turning text flags into booleans through CCommon.ChengeBoolean and
' deriving the EnableX2 values, and it calls the ConvertList overloads to build the domain list
' and the authentication server list. The server list is rebuilt on every call and ends with
' exactly twenty entries on every path. When the authentication type is Server, entry 1 comes from
' the server setting. SetEditFlag is applied to each server entry built from source data, turning
' Deleted into Modified.
Imports System
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V31toV53.Common

Namespace V31toV53.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so calls keep no state between them and can be
    ''' made in any order.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns it. When dest is passed in, that instance is updated
        ''' in place, so any field this method does not assign keeps its earlier value. When dest is
        ''' Nothing, a new instance is created and also handed back through ByRef. source and every
        ''' nested part it reads are dereferenced without checks, so they must all be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' 引数で渡されたインスタンスを再利用する場合をConvertItem、
            ' 引数で渡されたインスタンスを元にクローンを生成した場合はCloneとする
            Dim intIndex As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Holds the source's authentication type so it can be tested further down, after
                ' the server setting fields have been copied.
                Dim AuthType As String
                With .AuthMode
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These EnableX2 values have only two states. The source's boolean
                            ' IsEnableX gives All, and anything else gives Off. BlackOnly is
                            ' produced only for the public user further down.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                'ON
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                'ON
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                'ON
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                'ON
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                'ON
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
                        ' The domain list is replaced rather than appended to, so a reused dest
                        ' does not gather duplicate entries across calls. Passing Nothing as dest
                        ' makes each item a new object.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex), Nothing))
                        Next

                        ' i is the next free position in the twenty-slot server list. It stays 1
                        ' when nothing is added, becomes 2 after the entry from the server
                        ' setting, and rises by one for each domain copied.
                        Dim i As Integer = 1
                        Dim serverType As String
                        ' A new list on each call. Every branch below plus the padding leaves it
                        ' with exactly twenty entries.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Server entries are built only when the type is "Server". Any other value
                        ' leaves i at 1, and the list gets twenty blank entries indexed 1 to 20.
                        If AuthType = "Server" Then

                            serverType = source.AuthMode.ServerSetting.ServerType
                            ' For ActiveDirectory, DefaultServer takes the source's default domain
                            ' value as it stands. Nds and Ntlm use "1", which is the Index given
                            ' to the entry built from the server setting. Any other server type
                            ' adds nothing here, so i stays 1.
                            If (serverType = "ActiveDirectory") Then
                                'Abstract以下の処理はActiveDirectoryの場合にAdDomainインデックスによる再選定が必要なため残す。
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                i = 2
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only domain positions 0 to 18 are copied, which keeps the
                                    ' total at twenty with the server-setting entry. Example: 25
                                    ' domains give entry 1 plus 19 domains, i becomes 21, and the
                                    ' last 6 domains are dropped. The copied entries keep the
                                    ' source's own Index text, not the value of i.
                                    If (intIndex < 19) Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex)))
                                        i = i + 1
                                    End If
                                Next
                            ElseIf (serverType = "Nds") Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                i = 2
                            ElseIf (serverType = "Ntlm") Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                i = 2
                            End If
                        End If

                        ' Pads from i up to index 20. Example: with 3 domains, entries 1 to 4 are
                        ' filled, i is 5, and blanks 5 to 20 are added, for twenty in total. When
                        ' i is over 20 (19 domains give i = 21), nothing is added. Blank
                        ' entries do not pass through SetEditFlag and keep the constructor's
                        ' EditFlag.
                        If (i <= 20) Then
                            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

                            For intIndex = i To 20
                                objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user identity and tracking fields are copied unchanged. Only the function
                ' limits and the print and send sections convert text flags to booleans.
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

                        ' For print, print send and copy, an enabled function becomes All if the
                        ' source allows colour printing and BlackOnly if it allows only
                        ' black-and-white. If neither is set, nothing is assigned, so the existing
                        ' value stays. Example: IsEnablePrint true, ColorPrint.IsPrint false and
                        ' BwPrint.IsPrint true give BlackOnly. These tests read the source's
                        ' boolean properties, not the destination ones set below, so block order
                        ' does not matter.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            'ON
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                'カラー印刷
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                '白黒印刷
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            'OFF
                            .EnablePrint2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            'ON
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                'カラー印刷
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                '白黒印刷
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            'OFF
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend only on ColorSend. When the function is enabled
                        ' and colour sending is off, the result is BlackOnly, so every path
                        ' assigns a value here.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            'ON
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                'カラー送信
                                .EnableScan2 = "All"
                            Else
                                '白黒送信
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            'OFF
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            'ON
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                'カラーコピー
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                '白黒コピー
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            'OFF
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            'ON
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                'カラーファクス送信
                                .EnableFaxSend2 = "All"
                            Else
                                '白黒ファクス送信
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            'OFF
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' Limit counts are copied as they are. Only the on/off and permission flags
                    ' are converted.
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

            ' Returns the same object that dest now refers to, so callers may use either the
            ' return value or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry field for field and keeps Entry in its source form, unlike the
        ''' server-entry overload below. It reuses dest when one is given. Otherwise it creates a
        ''' new object and assigns it back through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the first server entry from the single server setting. Each known type gets Index
        ''' "1" and IsEntryInfo True. ServerName is taken from the field that names the server: the
        ''' domain for ActiveDirectory and Ntlm, and the tree for Nds. Any other ServerType returns
        ''' a new entry with nothing assigned and no SetEditFlag call. ConvertItem only calls this
        ''' for the three listed types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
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

            Return dest

        End Function

        ''' <summary>
        ''' Builds a server entry from one domain. Entry goes through ChengeBoolean, so empty
        ''' text reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Index is the source text unchanged, so an entry's position in the server list
                ' and its Index value need not match.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' EditFlag値を更新する
        ''' </summary>
        ''' <param name="enmEditFlag">Ref EditFlag値</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, to Modified. Every other value, including one already
            ' Modified, stays as it was. ByRef lets the new value reach the caller's EditFlag.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
            End Select
        End Sub

    End Class
End Namespace
