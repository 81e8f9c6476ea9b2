' Converts V3.0 authentication settings into V5.3 form. ConvertItem walks the common, auth, track
' and public-user sections and turns string flags into Booleans through CCommon. It also derives
' the "All"/"BlackOnly"/"Off" fields from V3.0 Boolean flags, the colour permissions and
' IsMonochrome. The server settings also produce a V5.3 authentication server list padded to
' indices up to 20. The ConvertList overloads build the list entries, and SetEditFlag turns a
' Registered flag on each new server entry into Appended.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53.UserAuth

	''' <summary>
	''' 認証情報の変換処理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定情報を変換する
        ''' </summary>
        ''' <param name="source">変換元データクラス</param>
        ''' <param name="dest">変換後データクラス</param>
        ''' <param name="IsMonochrome">モノクロ機種かどうか</param>
        ''' <returns>変換後データクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' One counter shared by the AD domain copy loop, the AD server loop and the padding
            ' loop.
            Dim i As Integer

            '変換後クラスがNothingだったらインスタンス生成
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object is also visible to the caller;
                ' DataDatatoV53 passes Nothing here.
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If
            With dest
                '新規追加項目（デフォルト値設定）
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '共通設定-------------------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '認証設定-------------------------------------------------------------------------------
                With .AuthMode
                    Dim strAuthType As String
                    ' The source auth type is kept in a local because the server-list decision
                    ' below runs deep inside the nested With blocks.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'サーバー設定
                    With .ServerSetting
                        'ファンクション制限
                        With .FunctionLimit
                            ' The V3.0 limits arrive as strings; empty or Nothing becomes False,
                            ' and non-numeric text other than True/False throws.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            '3900変換用-----------------------------------
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            '--------------------------------------------
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any list dest held; each V3.0 AD entry is copied
                        ' through the two-argument ConvertList with Nothing, so every entry is a
                        ' new object.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        'Parameter
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next
                        ' AuthServerNum is the first index still to be filled with blank server
                        ' entries; 1 means no real server has been added yet.
                        Dim AuthServerNum As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        '新規追加項目（デフォルト値設定）
                        '処理：変換元のAuthMode AuthTypeがServerの時、ServerTypeに応じて認証サーバーを登録する
                        If strAuthType = "Server" Then
                            ' A server type other than these three adds nothing, leaves
                            ' DefaultServer unassigned and keeps AuthServerNum at 1.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, while NDS and NTLM use "1", the index of the
                                    ' primary entry added next.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    AuthServerNum = 2

                                    ' After the primary entry, at most 19 domain entries (i = 0 to
                                    ' 18) are added, so real entries never exceed 20; for example,
                                    ' 25 domains give 19 extra entries and AuthServerNum 21, so no
                                    ' padding follows. These entries keep the source's own Index
                                    ' values.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            AuthServerNum += 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    AuthServerNum = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    AuthServerNum = 2
                            End Select
                        End If

                        ' The list is padded so indices reach 20. For example, Active Directory
                        ' with 3 domains leaves AuthServerNum at 5, which adds blank entries 5 to
                        ' 20 (16 entries) for 20 in total; with no server, entries 1 to 20 are all
                        ' blank.
                        If AuthServerNum <= 20 Then
                            For i = AuthServerNum To 20
                                ' Each blank entry is a new object with only its Index set, as a
                                ' string.
                                Dim objAuthSvr As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthSvr.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthSvr)
                            Next
                        End If
                    End With
                End With
                'トラックモード-------------------------------------------------------------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'パブリックユーザ設定-------------------------------------------------------------------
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
                    'ファンクション制限-----------------------------------------------------------------------
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        ' Public-user fax and scan use the source ColorSend.IsSend Boolean: colour
                        ' sending allowed gives "All", otherwise "BlackOnly"; a disabled function
                        ' gives "Off" whatever the model.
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

                        ' On colour models, print, print-send and copy look at the source print
                        ' permissions: colour allowed gives "All", else black allowed gives
                        ' "BlackOnly". If neither is allowed, the *2 field is not assigned and
                        ' keeps whatever value dest already had.
                        If IsMonochrome = False Then


                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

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
                        Else
                            ' On monochrome models colour permissions are ignored, so print,
                            ' print-send and copy become only "All" or "Off".
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                    End With
                    '----------------------------------------------------------------------------------------------
                    With .TotalPrint
                        ' Limits are copied unchanged, while the on/off flags go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' IsPrint here comes from the string Print field, whereas the *2 fields
                        ' above read the source's Boolean IsPrint.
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
                End With
            End With

            '変換後クラスを返す
            Return dest

        End Function

		''' <summary>
		''' AD一覧への変換関数
		''' </summary>
		''' <param name="source">変換前クラス</param>
		''' <param name="dest">変換後クラス</param>
		''' <returns>変換後クラス</returns>
        ''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			'変換後クラスがNothingだったらインスタンス生成
			If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable receives the new instance; ConvertItem
                ' always passes Nothing.
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            '----------------------------------------------------
            '編集前
            '----------------------------------------------------
            With dest
                ' Entry stays a string here, while the server-info overload converts the same
                ' field to Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

			'変換後クラスを返す
			Return dest

        End Function

        ''' <summary>
        ''' AD一覧への変換関数
        ''' </summary>
        ''' <param name="source">変換前クラス</param>
        ''' <returns>変換後クラス</returns>
        ''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			' Builds the primary server entry, always at index "1"; for a server type other than
			' the three handled, a new entry with no fields set is returned. ConvertItem calls
			' this only inside those three cases.
			Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB passes a temporary and writes
                        ' the changed value back through the setter.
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
        ''' Builds a secondary Active Directory server entry from one V3.0 domain entry, keeping its
        ''' Index and turning its Entry string into IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Only Registered is changed, to Appended; every other flag value is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            '新規追加項目（デフォルト値設定）
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class

End Namespace
