' Converts a V322 authentication setting into its V53 form. ConvertItem copies the common,
' authentication, track and public-user settings, turning V322 string flags into Booleans through
' CCommon.ChengeBoolean. It also derives "All", "BlackOnly" or "Off" strings for each function and
' builds a 20-slot authentication-server priority list. The ConvertList overloads produce the
' domain and server entries for that list. SetEditFlag re-marks each new server entry from
' Appended to Registered.
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports psav4 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports psa53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V322toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place and returns it. Every nested section of source is read without null
        ''' checks, so the source and all its sub-objects must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As psav4.CAuthSetting, _
                                           ByRef dest As psa53.CAuthSetting) As psa53.CAuthSetting

            ' This counter is shared by the three loops below, and each loop resets it.
            Dim iIndex As Integer = 0

            ' dest is ByRef, so a caller passing a variable holding Nothing gets the new object
            ' back in that variable too.
            If dest Is Nothing Then
                dest = New psa53.CAuthSetting
            End If

            ' The edit flag goes through CCommon.GetEditFlag, so an unrecognised V322 flag becomes
            ' the V53 zero value.
            With dest
                '編集情報
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps empty text to False, parses "True"/"False", and throws on
                    ' other text.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証モード
                With .AuthMode

                    ' The raw AuthType is kept to decide later whether the priority list gets real
                    ' server entries.
                    Dim strSourceAuthMode As String = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        '機能制限リスト
                        With .FunctionLimit
                            ' The Is* Booleans come from V322 string properties.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two are already Booleans in V322 and are copied directly.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The "2" fields come from V322's Boolean Is* properties. At the
                            ' server level they only ever get "All" or "Off", never "BlackOnly".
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

                        ' A new list replaces any existing one, so reusing a dest never keeps old
                        ' domains. Every domain is converted with no cap, and the two-argument
                        ' call selects the overload that copies Index, Entry and domain as they
                        ' are.
                        .ActiveDirectoryDomainInfoList = New psa53.Parameter.CActiveDirectoryDomainInfoList()
                        For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex), Nothing))
                        Next

                        '認証サーバー優先順位リスト
                        Dim iIndexOrder As Integer = 1
                        ' The list always ends with exactly 20 entries. For example,
                        ' ActiveDirectory with 3 domains gives slot 1 plus 3 domain entries,
                        ' leaves iIndexOrder at 5, and the padding adds 16 more. Nds or Ntlm gives
                        ' 1 entry plus 19 blanks. Any other AuthType or ServerType gives 20
                        ' blanks.
                        .AuthenticationServerInfoList = New psa53.Parameter.CAuthenticationServerInfoList()
                        '※  Active Directoryは1個のエントリで複数のドメインの情報を持つのでそれを分割して優先順位リストを作成
                        If strSourceAuthMode = "Server" Then
                            ' サーバの場合のみ、優先順位リストに値を追加する

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    ' ActiveDirectory names the default domain as the default
                                    ' server, while Nds and Ntlm use "1" to point at the first
                                    ' entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndexOrder = 2
                                    For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains are added, filling slots 2 to
                                        ' 20 after the main entry. With 25 domains, iIndexOrder
                                        ' reaches 21 and no padding follows. The loop still runs
                                        ' over the rest without adding them.
                                        If iIndex < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex)))
                                            iIndexOrder += 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' Nds and Ntlm contribute just one entry, built by the
                                    ' CServerSetting overload.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndexOrder = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndexOrder = 2
                            End Select

                        End If

                        '残りの空きエントリを追加
                        If iIndexOrder <= 20 Then
                            ' This pads the list from the next free slot up to 20. After one real
                            ' entry, slots 2 to 20 are added.
                            For iIndex = iIndexOrder To 20
                                Dim objData As New psa53.Parameter.CAuthenticationServerInfo()
                                ' Padding entries carry only their slot number as text, and every
                                ' other field keeps CAuthenticationServerInfo's defaults.
                                objData.Index = iIndex.ToString()
                                .AuthenticationServerInfoList.Add(objData)
                            Next
                        End If

                    End With
                End With 'キー終わり

                'トラックモード
                With .TrackMode
                    ' Only the track type is carried over for the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With
                'パブリックユーザ設定
                With .PublicUserSetting
                    ' The public-user identity fields, including the password, are copied as they
                    ' are, with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName   '社内ユーザ名

                    .OverWritePassword = source.PublicUserSetting.OverWritePassword 'パスワード上書き許可
                    .Password = source.PublicUserSetting.Password   'パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'トータル
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' The limit value is copied directly, while its on/off switch is converted
                        ' from string.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With


                    'B/W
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

                        ' For print, print-send and copy, "All" needs colour printing and
                        ' "BlackOnly" needs black-and-white printing. If the function is enabled
                        ' but neither is allowed, the field is not assigned and keeps its previous
                        ' value.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend on ColorSend rather than ColorPrint, and they
                        ' always get a value. For example, scan enabled with colour send off gives
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' For example, copy enabled with ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the same rule as scan and uses ColorSend.IsSend.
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
                End With
            End With

            ' This is the same instance the caller passed in, or the one created above.
            Return dest

        End Function


        ''' <summary>
        ''' Copies a domain entry into the V53 domain-list type. Entry stays a string here, unlike
        ''' the priority-list overload that turns it into IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                          ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
        ''' 認証サーバ優先順位リスト用コンバート処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <History>
        ''' 2011/04/15 10.06基点 GUI初期値対応
        ''' </History>
        Public Shared Function ConvertList(ByVal source As psav4.Parameter.CServerSetting) As _
            psa53.Parameter.CAuthenticationServerInfo
            ' Builds the main priority-list entry, which always takes slot "1". A ServerType other
            ' than the three cases returns an item with only its default values.
            Dim objDestItem As New psa53.Parameter.CAuthenticationServerInfo

            With objDestItem
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef, so the adjusted value is written back even if
                        ' it is a property.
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

            Return objDestItem

        End Function

        ''' <summary>
        ''' Active Directoryによる認証用のドメインリスト情報コンバート処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As psav4.Parameter.CActiveDirectoryDomainInfo) As _
            psa53.Parameter.CAuthenticationServerInfo
            ' Builds a priority-list entry from an Active Directory domain. Its slot number is
            ' taken from the source's Index, not from its position in the list.
            Dim objDestItem As New psa53.Parameter.CAuthenticationServerInfo

            With objDestItem
                .Index = source.Index
                ' The Entry text becomes the IsEntryInfo Boolean, so an empty Entry gives False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objDestItem

        End Function

        ''' <summary>
        ''' 編集情報変換
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks></remarks>
        ''' <History>
        ''' 2011/04/15 10.06基点 GUI初期値対応
        ''' </History>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Appended changes, to Registered, so a freshly built entry reads as registered.
            ' Any other flag is left as it is.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
