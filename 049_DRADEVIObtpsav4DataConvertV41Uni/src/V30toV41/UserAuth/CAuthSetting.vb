' Converts V30 authentication settings into V41 form. ConvertItem fills a caller-supplied or new
' V41 CAuthSetting section by section: common mode, authentication mode with its server settings
' and function limits, track mode, and public user settings. It turns V30 string flags into
' Booleans with CCommon.ChengeBoolean. For server authentication it builds a list of
' authentication server entries through the ConvertList overloads, then pads that list with empty
' indexed entries. One ConvertList overload copies Active Directory domain info between versions;
' the other two build server entries from a server setting or a domain info and pass each entry's
' edit flag through SetEditFlag.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Common

Namespace V30toV41.UserAuth
    ''' <summary>
    ''' 認証情報の変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
#Region "メソッド"
        ''' <summary>
        ''' 認証情報をコピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting _
                                           ) As DataObjectV41.Device.UserAuth.CAuthSetting
            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.CAuthSetting
            End If

            ' x is the loop index shared by every loop below. intCount is the first Index the
            ' padding loop assigns, and it starts at 1 for a list with no server entries.
            Dim x As Integer = 0
            Dim intCount As Integer = 1
            Dim strServerType As String
            Dim lServer As Integer
            Dim ServerInfo As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim strAuthtype As String

            ' Every source subsection (CommonMode, AuthMode, ServerSetting, TrackMode,
            ' PublicUserSetting and their children) is read without a Nothing check, so a missing
            ' one raises a NullReferenceException.
            With dest
                '認証設定編集フラッグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'C.11.2.1　任意の認証設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps Nothing or an empty string to False; text that is neither
                    ' a Boolean nor a number throws.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    'Add 2010.09.15 ↓
                    .IsNoAuthPullScanOn = _
                        CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'C.11.2.2.1 Device認証の設定

                'C.11.2.2.2　認証モード
                With .AuthMode
                    ' AuthType is kept in strAuthtype so the code below can decide whether server
                    ' entries are built.
                    strAuthtype = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)


                    With .ServerSetting
                        '機能制限設定
                        With .FunctionLimit
                            'Scan to Email = Scan
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            'Fax Send = PrintSend
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        ' These domain and server values are assigned as they are, without
                        ' conversion.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list is always created, and each V30 domain entry is copied into
                        ' its own new V41 object because ConvertList gets Nothing as dest. The
                        ' source list must exist, or reading Count throws.
                        .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For x = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(x), Nothing))
                        Next

                        '認証サーバー
                        .AuthenticationServerInfoList = New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only an AuthType of exactly "Server" yields real server entries. Any
                        ' other mode leaves the list empty until the padding loop adds indices 1
                        ' to 20.
                        If strAuthtype = "Server" Then
                            ' A ServerType other than ActiveDirectory, Nds or Ntlm adds no entry
                            ' and leaves intCount at 1, so the list gets only the 20 padding
                            ' entries.
                            strServerType = source.AuthMode.ServerSetting.ServerType

                            ' For Active Directory the first entry comes from the server setting
                            ' itself, with Index "1", and DefaultServer takes the default domain
                            ' value instead of an index.
                            If strServerType = "ActiveDirectory" Then
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' intCount 2 records that entry 1 is filled.
                                intCount = 2
                                For x = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' x < 19 limits the domain entries to 19, so the list holds at
                                    ' most 20 real entries. For example, 5 domains give entry 1
                                    ' plus 5 more, intCount 7, and padding indices 7 to 20; 19 or
                                    ' more domains end with intCount 21 and no padding.
                                    If x < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(x)))
                                        intCount = intCount + 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                ' "1" points at the single server entry, which ConvertList gives
                                ' Index "1".
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                            End If
                        End If

                        ' When at most 19 entries were added, empty entries indexed intCount..20
                        ' fill the list to exactly 20. NTLM gives intCount 2, which adds indices
                        ' 2..20 (19 entries). A non-Server mode gives intCount 1, which adds 20
                        ' empty entries.
                        If intCount <= 20 Then
                            For x = intCount To 20
                                ServerInfo = New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries carry only a string Index such as "7"; every
                                ' other field keeps the value a new CAuthenticationServerInfo
                                ' starts with.
                                ServerInfo.Index = x.ToString
                                .AuthenticationServerInfoList.Add(ServerInfo)
                            Next
                        End If


                    End With

                End With
                'C.11.2.3 Trackの認証設定
                With .TrackMode
                    ' Only TrackType is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'C.11.3.2.4.1　Public User Accountの認証情報の保存
                With .PublicUserSetting
                    ' Account fields, including Password, are assigned without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    'C.11.3.2.4.1.1　Track情報

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'C.11.3.2.4.1.2　機能制限

                    With .FunctionLimit
                        ' Each V30 string flag becomes the matching Is-prefixed Boolean, so an
                        ' empty flag means disabled.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    'C.11.3.2.4.1.3　カウンター制限

                    With .TotalPrint
                        ' Limit is assigned unchanged while LimitOn is converted, so a limit value
                        ' carries over even when the limit is switched off.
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

            ' ↑　2010.09.15
            Return dest

        End Function

        ''' <summary>
        ''' Copies one Active Directory domain entry between versions. Index and Entry stay strings
        ''' here, unlike the server-entry overload, which turns Entry into a Boolean. A Nothing dest
        ''' gets a new object that is also written back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                               ) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary server entry from the server setting. Each recognised ServerType gets
        ''' Index "1" and IsEntryInfo True, and ServerName is filled from the domain or tree that
        ''' type uses; any other ServerType returns an entry with only its initial values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim ServerInfo As New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are used directly, so they
                        ' must already exist on a new CAuthenticationServerInfo.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, which VB handles by
                        ' copy-in/copy-out, so the value SetEditFlag changes is written back to
                        ' the entry.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree, not the context, becomes ServerName.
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

            Return ServerInfo

        End Function

        ''' <summary>
        ''' Builds a secondary Active Directory server entry. It keeps the source Index string and
        ''' turns the Entry string into IsEntryInfo, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim ServerInfo As New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ServerInfo
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return ServerInfo

        End Function

        ''' <summary>
        ''' Only Registered is rewritten, to Appended; any other value, such as Modified or Deleted,
        ''' is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub


#End Region


    End Class

End Namespace
