' Copies a V40 user authentication setting into the V72 model, field by field. ConvertItem walks
' the common, auth, track and public-user sections, turning V40 string flags into Booleans through
' CCommon.ChengeBoolean. It derives the V72 three-state "2" settings ("All", "BlackOnly", "Off")
' from V40 Boolean flags. The ConvertList overloads build the V72 domain list and the
' authentication server list, which ConvertItem always fills to exactly 20 entries: the configured
' server first, then Active Directory domains, then blank numbered slots. SetEditFlag turns the
' Edited flag on each new server entry into Appended.
Option Explicit On
Option Strict On
Option Infer Off

Imports CommonV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports UserAuthV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports ParameterV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Imports UserAuthV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports ParameterV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter


Namespace V40toV72.UserAuth
   Public Class CAuthSetting

      '----------------------------------------------------------------------
      '機能：項目を変換します。
      '引数：source     　       入力データ
      '戻値：dest                出力データ
      '----------------------------------------------------------------------
      Public Overloads Shared Function ConvertItem(ByVal source As UserAuthV40.CAuthSetting, ByRef dest As UserAuthV72.CAuthSetting) As UserAuthV72.CAuthSetting
         ' The three loops below share index, and each For resets it.
         Dim index As Integer = 0
         Dim userType As String

         'パラメタNULLチェック
         If (dest Is Nothing) Then
            ' Because dest is ByRef, a new object created here also reaches the caller's variable,
            ' while an existing dest is overwritten field by field rather than cleared. source and
            ' every nested V40 section read below must be non-null, or a NullReferenceException is
            ' thrown.
            dest = New UserAuthV72.CAuthSetting()
         End If

         'EditFlag: 変換
         With dest
            ' The V40 edit flag is mapped through CCommon.GetEditFlag, so a value it does not list
            ' yields the V72 enum default.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '共通
            With .CommonMode
               .LimitAction = source.CommonMode.LimitAction
               .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
               .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
               ' The auth type is kept in a local because the code inside the nested With blocks
               ' uses it to decide whether a server entry is built.
               userType = source.AuthMode.AuthType
               .AuthType = source.AuthMode.AuthType

               .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
               .AssignedAuthUser = source.AuthMode.AssignedAuthUser
               .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
               .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
               'サーバー設定
               With .ServerSetting
                  ' Holds the 1-based Index the next server-list entry would take; the padding
                  ' loop below starts from it.
                  Dim authenticationServerIndex As Integer
                  'アクセス制限
                  With .FunctionLimit
                     .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                     .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                     .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                     .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                     .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                     .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                     ' These two are already Booleans in V40, so they are copied directly, unlike
                     ' the string flags parsed above.
                     .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                     .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                     ' The V72 "2" settings come from V40's Boolean IsEnable* properties, not from
                     ' the string flags just parsed. Server users therefore get only "All" or
                     ' "Off", never "BlackOnly".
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
                  End With
                  'サーバー
                  .ServerType = source.AuthMode.ServerSetting.ServerType
                  .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                  .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                  .NdsTree = source.AuthMode.ServerSetting.NdsTree
                  .NdsContext = source.AuthMode.ServerSetting.NdsContext
                  .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                  .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                  'ドメイン情報セット
                  .ActiveDirectoryDomainInfoList = New ParameterV72.CActiveDirectoryDomainInfoList
                  For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                     .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                  Next

                  '認証サーバーリスト変換
                  authenticationServerIndex = 1
                  .AuthenticationServerInfoList = New ParameterV72.CAuthenticationServerInfoList
                  ' A leading entry is produced only when the auth type is exactly "Server"
                  ' (case-sensitive) and the server type is ActiveDirectory, Nds or Ntlm. Any
                  ' other combination leaves the index at 1, and the list gets 20 blank slots.
                  Select Case userType
                     Case "Server"
                        Select Case source.AuthMode.ServerSetting.ServerType
                           Case "ActiveDirectory"
                              '認証サーバーリストセット
                              .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                              authenticationServerIndex = 2
                              For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                 ' The server entry takes slot 1, so at most 19 domains fit in the
                                 ' 20-slot list. Domains from the 20th on are left out of this
                                 ' list, though all of them remain in
                                 ' ActiveDirectoryDomainInfoList above.
                                 If index < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                    authenticationServerIndex += 1
                                 End If
                              Next
                           Case "Nds"
                              '認証サーバーリストセット
                              .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                              authenticationServerIndex = 2
                           Case "Ntlm"
                              '認証サーバーリストセット
                              .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                              authenticationServerIndex = 2
                        End Select
                     Case Else
                     '処理なし
                  End Select

                  ' Pads with blank entries numbered from the next free slot through 20. For
                  ' example, ActiveDirectory with 3 domains gives 1 server entry plus 3 domain
                  ' entries; the index reaches 5, and blanks "5" to "20" follow, 20 entries in
                  ' all. With 19 or more domains the index is 21, so nothing is padded.
                  If authenticationServerIndex <= 20 Then
                     For index = authenticationServerIndex To 20
                        Dim authenticationServerInfo As New ParameterV72.CAuthenticationServerInfo()
                        ' Padding entries get a sequential Index, whereas domain entries keep the
                        ' Index from their V40 source.
                        authenticationServerInfo.Index = index.ToString
                        .AuthenticationServerInfoList.Add(authenticationServerInfo)
                     Next
                  End If
               End With
            End With
            'トラック
            With .TrackMode
               ' Track type and the public user's identity, password and track fields are copied
               ' unchanged, with no parsing.
               .TrackType = source.TrackMode.TrackType
            End With
            '公開ユーザー制限設定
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
               .IconID = source.PublicUserSetting.IconID

               'アクセス制限
               With .FunctionLimit
                  .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                  .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                  .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                  .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                  .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                  .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                  .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                  .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                  ' For print, print-send and copy, an enabled function becomes "All" when the V40
                  ' colour print flag is on, or else "BlackOnly" when the black-and-white flag is
                  ' on. With neither flag on, the "2" value is not assigned and keeps whatever
                  ' dest already held. These checks read source's IsPrint properties, not the dest
                  ' values set further down, so reordering those blocks has no effect here.
                  If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                     If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        .EnablePrint2 = "All"
                     ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        .EnablePrint2 = "BlackOnly"
                     End If
                  Else
                     .EnablePrint2 = "Off"
                  End If

                  If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                     If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        .EnablePrintSend2 = "All"
                     ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        .EnablePrintSend2 = "BlackOnly"
                     End If
                  Else
                     .EnablePrintSend2 = "Off"
                  End If

                  ' Scan and fax check only colour sending: enabled with ColorSend.IsSend on gives
                  ' "All", and enabled with it off gives "BlackOnly". Unlike print, these
                  ' therefore always get a value.
                  If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                     If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                        .EnableScan2 = "All"
                     Else
                        .EnableScan2 = "BlackOnly"
                     End If
                  Else
                     .EnableScan2 = "Off"
                  End If

                  If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                     If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        .EnableCopy2 = "All"
                     ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                     End If
                  Else
                     .EnableCopy2 = "Off"
                  End If

                  If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                     If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                     Else
                        .EnableFaxSend2 = "BlackOnly"
                     End If
                  Else
                     .EnableFaxSend2 = "Off"
                  End If
               End With

               'Total印刷
               With .TotalPrint
                  ' Limits are copied as they are; only the on/off flags pass through
                  ' ChengeBoolean, so an empty V40 string becomes False.
                  .Limit = source.PublicUserSetting.TotalPrint.Limit
                  .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
               End With
               'BW印刷
               With .BwPrint
                  .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                  .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                  .Limit = source.PublicUserSetting.BwPrint.Limit
               End With
               'Color印刷
               With .ColorPrint
                  .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                  .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                  .Limit = source.PublicUserSetting.ColorPrint.Limit
               End With
               'Color送信
               With .ColorSend
                  ' This ColorSend is the V72 copy; the scan and fax "2" values above were already
                  ' decided from the V40 IsSend, not from this value.
                  .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
               End With
            End With
         End With

         Return dest
      End Function

      '----------------------------------------------------------------------
      '機能：読込用オブジェクトへの変換
      '引数：source     　       入力データ
      '戻値：dest                出力データ
      '----------------------------------------------------------------------
      Public Shared Function ConvertList(ByVal source As ParameterV40.CActiveDirectoryDomainInfo, ByRef dest As ParameterV72.CActiveDirectoryDomainInfo) As ParameterV72.CActiveDirectoryDomainInfo

         ' When the caller passes Nothing, a new V72 object is made; otherwise the given object is
         ' filled in place and returned.
         If (dest Is Nothing) Then
            dest = New ParameterV72.CActiveDirectoryDomainInfo()
         End If

         With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
         End With

         Return dest
      End Function

      '----------------------------------------------------------------------
      '機能：読込用オブジェクトへの変換
      '引数：source              入力データ
      '戻値：dest                出力データ
      '----------------------------------------------------------------------
      Public Shared Function ConvertList(ByVal source As ParameterV40.CServerSetting) As ParameterV72.CAuthenticationServerInfo
         Dim dest As New ParameterV72.CAuthenticationServerInfo

         With dest
            ' Builds the leading server-list entry from the main server setting. ActiveDirectory
            ' and Ntlm take Index "1", are marked as entries and use their domain as the server
            ' name. Nds is only marked as not an entry, with its other fields left at their
            ' defaults. Any other server type returns the new object untouched, but ConvertItem
            ' calls this only for these three types.
            Select Case source.ServerType
               Case "ActiveDirectory"
                  .Index = "1"
                  .IsEntryInfo = True
                  .ServerName = source.ActiveDirectoryDomain
                  .ServerType = "ActiveDirectory"
                  .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                  ' SetEditFlag acts on the new object's own flag, so the result depends on the
                  ' default that object was constructed with.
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

         Return dest
      End Function

      '----------------------------------------------------------------------
      '機能：読込用オブジェクトへの変換
      '引数：source              入力データ
      '戻値：dest                出力データ
      '----------------------------------------------------------------------
      Public Shared Function ConvertList(ByVal source As ParameterV40.CActiveDirectoryDomainInfo) As ParameterV72.CAuthenticationServerInfo
         Dim dest As New ParameterV72.CAuthenticationServerInfo

         With dest
            ' Unlike the server entry, the Index here comes from the V40 domain record, and
            ' IsEntryInfo is parsed from its Entry string, so an empty Entry gives False.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
         End With

         Return dest

      End Function

      '----------------------------------------------------------------------
      '機能：項目を設定します。（CAuthenticationServerInfo.EditFlag）
      '引数：省略
      '戻値：省略
      '----------------------------------------------------------------------
      Private Shared Sub SetEditFlag(ByRef enmEditFlag As CommonV72.CEnumDefine.EEditFlag)

         ' Only Edited is rewritten to Appended, and every other value passes through unchanged.
         ' Because the parameter is ByRef, VB writes the new value back to the caller's EditFlag,
         ' whether that is a field or a property.
         Select Case enmEditFlag

            Case CommonV72.CEnumDefine.EEditFlag.Edited
               enmEditFlag = CommonV72.CEnumDefine.EEditFlag.Appended

               Exit Select
         End Select

      End Sub

   End Class
End Namespace
