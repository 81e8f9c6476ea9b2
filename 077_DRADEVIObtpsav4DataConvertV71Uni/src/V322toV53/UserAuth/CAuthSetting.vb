' Converts a V322 authentication-settings object into its V53 form field by field, with
' ConvertItem as the entry point. Text flags become Booleans through CCommon.ChengeBoolean. The
' V322 Boolean function switches become the V53 text settings "All", "BlackOnly" or "Off". The
' ConvertList overloads build the V53 Active Directory domain list and the authentication-server
' list, the latter from the primary server setting and from each domain entry. SetEditFlag then
' adjusts the edit flag of those server entries. ConvertItem dereferences source and its nested
' settings without checks, so they must all be non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V322toV53.Common
Namespace V322toV53.UserAuth

  ''' <summary>
  ''' 認証共通設定クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAuthSetting

    ''' <summary>
    ''' 認証共通設定変換
    ''' </summary>
    ''' <param name="source">変換対象クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

      ' i is the loop index shared by the domain-list copy and the capped copy into the server
      ' list.
      Dim i As Integer = 0
      Dim str As String


      ' dest is ByRef: when the caller passes Nothing, the caller's variable receives the new
      ' object as well as the return value.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
      End If

      With dest
        ' The edit state goes through CCommon.GetEditFlag, so a V322 value with no listed
        ' counterpart becomes the V53 enum's default value.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)


        '共通モード設定
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
          .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
        End With

        '認証モード設定
        With .AuthMode
          ' Keeps the V322 authentication type so the server-list step below can test it for
          ' "Server".
          str = source.AuthMode.AuthType
          .AuthType = source.AuthMode.AuthType
          .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
          .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

          '認証機能サーバー設定
          With .ServerSetting

            ' j holds the Index of the next filler entry, which is one more than the number of
            ' real server entries added. The authentication-server list is always padded to 20
            ' entries.
            Dim j As Integer
            With .FunctionLimit
              .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
              .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
              .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
              .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
              .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
              .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
              ' These two switches are already Boolean in V322 and are copied without
              ' ChengeBoolean.
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
              .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
              ' The server-setting switches have only two V53 states, "All" or "Off". Unlike the
              ' public-user settings below, there is no "BlackOnly" case. Each is derived from the
              ' V322 Boolean property, not from the text flag converted just above.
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

            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            ' The domain list is rebuilt from scratch, replacing any list already on dest. Each
            ' entry is converted into a new object because Nothing is passed as dest.
            .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
            Next

            '認証サーバー設定
            j = 1
            ' The server list is also rebuilt. It gets real entries only when the authentication
            ' type is "Server" and the server type is one of the three cases below. Otherwise j
            ' stays 1 and the list holds 20 empty entries with indexes "1" to "20".
            .AuthenticationServerInfoList = New CAuthenticationServerInfoList
            If str = "Server" Then

              'Windowsドメイン認証（旧・Active Directory, NTLM）
              'Novell（旧・NDS認証）
              Select Case source.AuthMode.ServerSetting.ServerType
                Case "ActiveDirectory"
                  ' For Active Directory, the default server is the default domain text. For Nds
                  ' and Ntlm it is "1", the Index given to the single primary entry.
                  .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  j = 2
                  ' The primary entry from the server setting is followed by the domain-list
                  ' entries, which keep their own V322 Index values.
                  For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    ' At most 19 domain entries are added, so with the primary entry the list
                    ' never exceeds 20. For example, 3 domains give entries 1 to 4 and j = 5. With
                    ' 25 domains, only the first 19 are taken and j reaches 21.
                    If i < 19 Then
                      .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                      j = j + 1
                    End If
                  Next
                Case "Nds"
                  .DefaultServer = "1"
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  j = 2
                Case "Ntlm"
                  .DefaultServer = "1"
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  j = 2
              End Select
            End If

            ' Pads the list with empty entries numbered from j to 20, so it always ends with
            ' exactly 20 entries. Nds or Ntlm leaves j = 2, giving 19 fillers with indexes "2" to
            ' "20". j is 21 only when 19 domains were copied, and then nothing is added.
            If j <= 20 Then
              Dim info As CAuthenticationServerInfo
              For i = j To 20
                info = New CAuthenticationServerInfo
                info.Index = i.ToString
                .AuthenticationServerInfoList.Add(info)
              Next
            End If
          End With

        End With

        'トラック機能
        .TrackMode.TrackType = source.TrackMode.TrackType

        'PublicUserの設定
        '-------------------------------------------------
        With .PublicUserSetting
          ' The public-user identity, password and tracking fields are copied as-is; only the
          ' nested limit objects below need conversion.
          .AuthNo = source.PublicUserSetting.AuthNo
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName

          '総印刷制限
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
          End With

          'モノクロ印刷枚数制限
          With .BwPrint
            .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With

          'カラー印刷枚数制限
          With .ColorPrint
            .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With

          'カラー送信制限
          With .ColorSend
            .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
          End With

          '機能制限
          With .FunctionLimit
            .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

            ' Print, print-send and copy have three states. Disabled gives "Off". Enabled with
            ' colour printing gives "All". Enabled with only black-and-white printing gives
            ' "BlackOnly". When enabled but neither print flag is True, the property is not
            ' assigned and keeps whatever value dest already had.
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
            ' Scan and fax send depend on the colour-send flag, not the print flags. When enabled,
            ' they are "All" if colour sending is on and otherwise always "BlackOnly", even if no
            ' black-and-white flag is checked.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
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
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "BlackOnly"
              End If
            Else
              .EnableFaxSend2 = "Off"
            End If

          End With
        End With
        '-------------------------------------------------

      End With

      ' The returned object is the same instance left in the caller's dest variable.
      Return dest

    End Function

    ''' <summary>
    ''' 認証共通設定-認証機能_サーバー設定_ActiveDirectoryドメインリスト情報変換
    ''' </summary>
    ''' <param name="source">変換対象クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' This overload fills the V53 domain list. Index and Entry stay raw strings here, whereas
      ' the server-info overload turns Entry into a Boolean.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      End If

      With dest

        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain

      End With

      Return dest

    End Function

    ''' <summary>
    ''' 認証共通設定-認証機能_サーバー設定-認証サーバー情報
    ''' </summary>
    ''' <param name="source">変換対象クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      ' Builds the single primary server entry, always with Index "1" and marked as an entry. The
      ' server name is taken from the AD domain, the NDS tree or the NTLM domain, depending on the
      ' type. For any other server type, the new object is returned with none of these fields set.
      ' ConvertItem only calls this for the three matched types.
      Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With dest
        Select Case source.ServerType
          Case "ActiveDirectory"
            'No兼Key:1
            .Index = "1"
            'エントリー情報：True
            .IsEntryInfo = True
            'サーバー名：ActiveDirectoryドメイン
            .ServerName = source.ActiveDirectoryDomain
            'サーバー種別：ActiveDirectory
            .ServerType = "ActiveDirectory"
            'ActiveDirectory情報
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            '編集Flag 
            SetEditFlag(.EditFlag)
          ' The NDS context is kept only in NdsInfo; the server name shows the tree alone.
          Case "Nds"
            'No兼Key:1
            .Index = "1"
            'エントリー情報：True
            .IsEntryInfo = True
            'サーバー種別：Nds
            .ServerType = "Nds"
            'サーバー名：Ndsツリー
            .ServerName = source.NdsTree
            'NDS情報
            .NdsInfo.NdsTree = source.NdsTree
            .NdsInfo.NdsContext = source.NdsContext
            '編集Flag 
            SetEditFlag(.EditFlag)
          Case "Ntlm"
            'No兼Key:1
            .Index = "1"
            'エントリー情報：True
            .IsEntryInfo = True
            'サーバー種別：Ntlm
            .ServerType = "Ntlm"
            'サーバー名：Ntlmドメイン
            .ServerName = source.NtlmDomain
            'Ntlm情報
            .NtlmInfo.NtlmDomain = source.NtlmDomain
            '編集Flag 
            SetEditFlag(.EditFlag)

        End Select
      End With
      Return dest
    End Function

    ''' <summary>
    ''' 認証共通設定-認証機能_サーバー設定-認証サーバー情報
    ''' </summary>
    ''' <param name="source">変換対象クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      ' Turns one V322 domain-list entry into an Active Directory server entry that keeps the
      ' source Index. Because Entry goes through ChengeBoolean, an empty Entry marks the server as
      ' not an entry.
      Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With dest
        .Index = source.Index
        .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
        .ServerType = "ActiveDirectory"
        .ServerName = source.ActiveDirectoryDomain
        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        '編集Flag 
        SetEditFlag(.EditFlag)
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Only Modified is changed, to Registered; every other edit state is left as it is. The ByRef
    ''' parameter lets it rewrite the EditFlag property passed in by the ConvertList overloads.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
      Select Case enmEditFlag
        Case EEditFlag.Modified
          enmEditFlag = EEditFlag.Registered
        Case Else
          '処理なし
      End Select
    End Sub

  End Class
End Namespace
