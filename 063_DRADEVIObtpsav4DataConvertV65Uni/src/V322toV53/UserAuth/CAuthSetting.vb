' Converts a V322 user-authentication setting into its V53 form. ConvertItem is the entry point:
' it copies the common, auth-mode, track-mode and public-user parts, turning V322 string flags
' into Booleans through CCommon. It also derives the new mode strings "All", "BlackOnly" and "Off"
' from the old Boolean permissions. It rebuilds two server lists through the ConvertList
' overloads, which map a server setting or an Active Directory domain entry to a V53 record.
' SetEditFlag turns Registered into Modified on each new server record, and the
' authentication-server list always ends up with exactly 20 entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV53.UserAuth
  ''' <summary>
  ''' UserAuth認証設定 の変換用クラス(UserAuth名前空間)
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAuthSetting

    ''' <summary>
    ''' UserAuth認証設定をV5.3用に変換する
    ''' </summary>
    ''' <param name="source">変換元UserAuth認証設定</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
      ' nCount is reused as the loop index for the domain list, the server list and the
      ' placeholder loop.
      Dim nCount As Integer = 0
      Dim strAuthType As String

      ' dest is ByRef, so a newly created object also reaches the caller's variable. An existing
      ' dest is updated in place, and any field not assigned below keeps its value.
      If dest Is Nothing Then
        'インスタンス生成
        dest = New DataObjectV53.Device.UserAuth.CAuthSetting
      End If
      'EditFlagの設定
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      'CommonMode設定 
      With dest.CommonMode
        .LimitAction = source.CommonMode.LimitAction
        ' ChengeBoolean turns each V322 string flag into a Boolean. An empty string gives False,
        ' and text that is neither a Boolean word nor a number throws.
        .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)  'V5.3で変更
        .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)  'V5.3で変更
      End With

      'AuthMode設定 
      With dest.AuthMode
        ' The auth type is kept in a local so the server-list migration below can test for
        ' "Server" from inside the nested With blocks.
        strAuthType = source.AuthMode.AuthType
        .AuthType = source.AuthMode.AuthType
        .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)  'V5.3で変更
        .AssignedAuthUser = source.AuthMode.AssignedAuthUser
        .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)  'V5.3で変更
        .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)  'V5.3で変更

        'サーバー設定
        With .ServerSetting
          'ファンクション制限 
          With .FunctionLimit
            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)  'V5.3で変更
            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)  'V5.3で変更
            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)  'V5.3で変更
            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)  'V5.3で変更
            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)  'V5.3で変更
            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)  'V5.3で変更
            ' These two flags are already Booleans in V322, so they are copied directly.
            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

            'V530で作成したコピー、スキャン等の色指定への変換
            'copy
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
              .EnableCopy2 = "All"
            Else
              .EnableCopy2 = "Off"
            End If
            'scan
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "Off"
            End If
            'printsend
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
              .EnablePrintSend2 = "All"
            Else
              .EnablePrintSend2 = "Off"
            End If
            'fax
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
              .EnableFaxSend2 = "All"
            Else
              .EnableFaxSend2 = "Off"
            End If
            'print
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
              .EnablePrint2 = "All"
            Else
              .EnablePrint2 = "Off"
            End If
          End With

          'V5.2Aまでの認証サーバ設定
          .ServerType = source.AuthMode.ServerSetting.ServerType           'V5.3で変更
          ' The old single-server fields are still carried over, alongside the new server list
          ' built below.
          .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
          .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
          .NdsTree = source.AuthMode.ServerSetting.NdsTree
          .NdsContext = source.AuthMode.ServerSetting.NdsContext
          .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword 'V5.3で変更
          .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
          '認証サーバー情報コレクションを設定

          '	InterNetコレクション									2013.06.25
          .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
          ' The domain list is rebuilt from scratch, and each V322 entry is copied in order by
          ' ConvertList with a Nothing dest, so every item is a new object. An empty source list
          ' leaves it empty.
          For nCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            '	内部でComparerを定義する ・Add・Remove 処理を内部に組み込む	2013.06.25
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nCount), Nothing))
          Next
          'V5.2Aまでの認証サーバから新認証サーバへの移管
          Dim mCount As Integer = 1
          .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
          ' Servers move into the new list only when the auth type is "Server"; otherwise the list
          ' receives placeholders alone.
          If strAuthType = "Server" Then
            Dim strServerType As String
            strServerType = source.AuthMode.ServerSetting.ServerType
            Select Case strServerType
              Case "ActiveDirectory"
                ' The default server is the default domain name, and slot 1 holds the primary
                ' domain from the server setting. At most 19 more domains follow, each keeping its
                ' own source Index.
                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                mCount = 1 + 1
                For nCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                  ' The nCount < 19 guard caps the list at 1 + 19 real entries. With 3 domains
                  ' mCount ends at 5. With 25 domains only the first 19 are added and mCount ends
                  ' at 21.
                  If nCount < 19 Then
                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nCount)))
                    mCount = mCount + 1
                  End If
                Next
              Case "Nds"
                ' NDS and NTLM have a single server, which goes into slot 1 and is named as the
                ' default by its index "1".
                .DefaultServer = "1"
                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                mCount = 1 + 1
              Case "Ntlm"
                .DefaultServer = "1"
                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                mCount = 1 + 1
              Case ""
                '不要　：　ActiveDirectoryDomain、NtlmDomain、NdsTree、NdsContext
              Case Else
                '	ケースが存在しない
            End Select
          End If
          ' Placeholders fill indexes mCount to 20 and have only Index set, so the list always
          ' holds 20 entries. With 3 AD domains, for example, there are 1 + 3 real entries plus 16
          ' placeholders numbered 5 to 20. When mCount is 21, no placeholder is added.
          If mCount <= 20 Then
            For nCount = mCount To 20
              Dim objInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
              objInfo.Index = nCount.ToString
              .AuthenticationServerInfoList.Add(objInfo)
            Next
          End If
        End With

      End With

      'トラックモード設定 
      With dest.TrackMode
        .TrackType = source.TrackMode.TrackType  'V5.2Aで追加
      End With

      'PublicUser設定 
      With dest.PublicUserSetting
        ' The public-user identity fields, including the password, are copied verbatim.
        .AuthNo = source.PublicUserSetting.AuthNo
        .UserType = source.PublicUserSetting.UserType
        .Address = source.PublicUserSetting.Address
        .UserName = source.PublicUserSetting.UserName
        .OverWritePassword = source.PublicUserSetting.OverWritePassword
        .Password = source.PublicUserSetting.Password
        .TargetTrackType = source.PublicUserSetting.TargetTrackType
        .TrackID = source.PublicUserSetting.TrackID
        .TrackName = source.PublicUserSetting.TrackName

        With .TotalPrint
          .Limit = source.PublicUserSetting.TotalPrint.Limit
          ' LimitOn flags are strings in V322 and become Booleans here, while Limit values are
          ' copied as they are.
          .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
        End With

        With .BwPrint
          .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
          .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
          .Limit = source.PublicUserSetting.BwPrint.Limit
        End With

        '	2012.10.24 画面の「色」を印刷色と判定する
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

          '############################################################
          '# Ver5.3 以降で追加
          '############################################################
          '印刷
          If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnablePrint2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If
          '印刷再利用
          If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnablePrintSend2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If
          'スキャン送信
          If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
            ' Scan and fax send depend on ColorSend.IsSend instead, so an enabled function always
            ' gets "All" or "BlackOnly".
            If source.PublicUserSetting.ColorSend.IsSend Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If
          'コピー
          If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
            ' Example: copy enabled, ColorPrint.IsPrint False and BwPrint.IsPrint True give
            ' EnableCopy2 "BlackOnly".
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnableCopy2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If
          'ファクス送信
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

      Return dest
    End Function

    ''' <summary>
    ''' アクティブディレクトリドメイン情報をV5.3.3用に変換する
    ''' </summary>
    ''' <param name="source">変換元アクティブディレクトリドメイン情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Copies Index, the Entry string and the domain unchanged into a V53 domain entry, creating
      ' the entry when dest is Nothing. Because dest is ByRef, a created object also replaces the
      ' caller's variable.
      If dest Is Nothing Then
        'インスタンス生成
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
    ''' サーバー設定を認証サーバ情報V5.3.3用に変換する
    ''' </summary>
    ''' <param name="source">変換元サーバー設定</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      ' Builds the primary server record for slot "1" from the old single-server settings. The
      ' server name comes from the domain, the NDS tree or the NTLM domain, according to
      ' ServerType. For "" or an unknown type the record is returned with nothing set, but
      ' ConvertItem calls this only for the three known types.
      Dim objNewInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With objNewInfo
        Select Case source.ServerType
          Case "ActiveDirectory"
            .Index = "1"
            .IsEntryInfo = True
            .ServerName = source.ActiveDirectoryDomain
            .ServerType = "ActiveDirectory"
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' EditFlag is a property passed ByRef, so VB copies the value back after SetEditFlag
            ' assigns it.
            Call SetEditFlag(.EditFlag)
          Case "Nds"
            .Index = "1"
            .IsEntryInfo = True
            .ServerType = "Nds"
            .ServerName = source.NdsTree
            .NdsInfo.NdsTree = source.NdsTree
            .NdsInfo.NdsContext = source.NdsContext
            Call SetEditFlag(.EditFlag)
          Case "Ntlm"
            .Index = "1"
            .IsEntryInfo = True
            .ServerType = "Ntlm"
            .ServerName = source.NtlmDomain
            .NtlmInfo.NtlmDomain = source.NtlmDomain
            Call SetEditFlag(.EditFlag)
          Case ""
            '	なにもしない
          Case Else
            '	存在しない場合
        End Select
      End With
      Return objNewInfo
    End Function

    ''' <summary>
    ''' アクティブディレクトリドメイン情報を認証サーバ情報V5.3.3用に変換する
    ''' </summary>
    ''' <param name="source">変換元 アクティブディレクトリドメイン情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      Dim objNewInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With objNewInfo
        ' Unlike the primary server, each extra domain keeps its source Index. Its Entry string
        ' becomes IsEntryInfo through ChengeBoolean, so an empty Entry yields False.
        .Index = source.Index
        .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
        .ServerType = "ActiveDirectory"
        .ServerName = source.ActiveDirectoryDomain
        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Call SetEditFlag(.EditFlag)
      End With
      Return objNewInfo
    End Function

    ''' <summary>
    ''' 認証サーバーのEdtFlagの設定
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
      ' Only Registered changes, to Modified; every other flag is left as it was. The callers pass
      ' the flag of a newly created record, so the result depends on that record's initial
      ' EditFlag.
      Select Case enmEditFlag
        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        Case Else
          'そのまま変換
      End Select
    End Sub

  End Class
End Namespace
