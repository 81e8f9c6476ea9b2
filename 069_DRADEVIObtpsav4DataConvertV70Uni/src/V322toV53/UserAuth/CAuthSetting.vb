' Converts a V3.2 user-authentication setting into its V5.3 form, copying the common, auth, track
' and public-user sections and turning string flags into Booleans through ChengeBoolean.
' ConvertItem drives the work and calls the ConvertList overloads to build Active Directory domain
' entries and authentication-server entries, each passed through SetEditFlag. The
' authentication-server list always ends with exactly FIXED_NUM_OF_ENTRY (20) entries, whatever
' the auth type, server type or domain count. Combined per-function settings such as EnablePrint2
' are derived from the source's enable flags and, for the public user, from its colour and
' black-and-white permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V322toV53.UserAuth

  Public Class CAuthSetting
    ''' <summary>
    ''' ユーザ認証データ構造体
    ''' </summary>
    ''' <param name="source">操作パネルから取得したデータ構造体</param>
    ''' <param name="dest">情報端末上のデータ</param>
    ''' <remarks>
    '''   端末の設定データをコンバートする。
    ''' </remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                   ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) _
                  As DataObjectV53.Device.UserAuth.CAuthSetting

      ' This is also the upper bound of the slot numbers that the padding loop writes into Index,
      ' so the slots run from 1 to 20.
      Const FIXED_NUM_OF_ENTRY As Integer = 20  '登録認証情報数（ActiveDirectoryList : 19 + 1）

      ' Because dest is ByRef, a newly created object also replaces the caller's Nothing, and it
      ' is the same instance that is returned.
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.CAuthSetting
      End If

      '--------------------------
      ' 各プロパティに値を代入
      '--------------------------
      With dest
        '情報編集状態
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        'Commonモード
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          ' An empty source string gives False, so missing flags come out as off rather than
          ' raising an error.
          .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
          .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
        End With


        '認証種類
        Dim strAuthType As String

        'Authモード
        With .AuthMode
          ' Kept in a local variable so that, after the nested With blocks, the code can decide
          ' whether the authentication-server list is seeded from the server settings.
          strAuthType = source.AuthMode.AuthType
          .AuthType = source.AuthMode.AuthType
          .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
          .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

          'Serverモード
          With .ServerSetting

            With .FunctionLimit
              .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
              .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
              .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
              .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
              .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
              .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
              ' These two values are copied as they stand, without ChengeBoolean, unlike the
              ' string flags above.
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb 'USB追加
              .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput 'アドレス帳手動入力追加

              'Copy for 相互
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                .EnableCopy2 = "All"
              Else
                .EnableCopy2 = "Off"
              End If
              'Scan for 相互
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "Off"
              End If
              'PrintSend for 相互
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                .EnablePrintSend2 = "All"
              Else
                .EnablePrintSend2 = "Off"
              End If
              'Fax for 相互
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "Off"
              End If

              'Print for circulation
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If

            End With '.FunctionLimit
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' A new list replaces whatever dest held, and the loop below adds one converted entry
            ' per source domain, in source order.
            .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

            Dim i As Integer = 0

            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              ' Passing Nothing makes that ConvertList overload create a fresh V5.3 object for
              ' each domain.
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
            Next

            ' Holds the slot number from which padding starts; it stays at 1 when no server entry
            ' is added, so all 20 slots then get default entries.
            Dim intEntryCount As Integer = 1

            ' 認証サーバー情報リストの新規作成
            .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

            ' For any auth type other than Server, and for a server type other than the three
            ' listed, no entry is seeded here and the list holds only padding.
            If strAuthType = "Server" Then
              Select Case source.AuthMode.ServerSetting.ServerType
                Case "ActiveDirectory"

                  ' デフォルトサーバーの設定
                  .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                  ' V4.0 認証サーバー情報リストを作成
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  ' Slot 1 is now taken by the server-setting entry built by ConvertList, so the
                  ' next entry goes into slot 2.
                  intEntryCount = 2

                  '認証サーバー情報リストにすべてのActiveDirectoryドメイン情報を追加
                  For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    ' i runs from 0 to 18 at most, so at most 19 domains are added after slot 1.
                    ' For example, 25 domains add 19 entries and leave intEntryCount at 21, while
                    ' 3 domains leave it at 5.
                    If (i < FIXED_NUM_OF_ENTRY - 1) Then   '登録件数｛FIXED_NUM_OF_ENTRY｝までの出力を行う
                      .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                      intEntryCount += 1
                    End If
                  Next

                Case "Nds"
                  ' デフォルトサーバーの設定
                  .DefaultServer = "1"

                  ' V4.0 認証サーバー情報リストを作成
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  intEntryCount = 2
                Case "Ntlm"
                  ' デフォルトサーバーの設定
                  .DefaultServer = "1"

                  ' V4.0 認証サーバー情報リストを作成
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  intEntryCount = 2
              End Select
            End If

            ' 認証サーバー情報をデフォルトデータで初期化
            If intEntryCount <= FIXED_NUM_OF_ENTRY Then
              For i = intEntryCount To FIXED_NUM_OF_ENTRY
                ' A new object is made on each pass so that no two slots share an instance; only
                ' Index is set, and every other field keeps the constructor's values.
                Dim v40 As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

                v40.Index = i.ToString
                .AuthenticationServerInfoList.Add(v40)
              Next
            End If
          End With
        End With 'AuthMode

        'Trackモード
        .TrackMode.TrackType = source.TrackMode.TrackType


        ' Public-user fields are copied as they stand, password included; only the limit and
        ' permission flags go through ChengeBoolean.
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

          'TotalPrint
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
          End With

          'BwPrint
          With .BwPrint
            .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With

          'ColorPrint
          With .ColorPrint
            .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With

          'ColorSend
          .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

          'FunctionLimit
          With .FunctionLimit
            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            '「アドレス帳手動入力」対応
            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            '機能制限相互化
            'Print for circulation

            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrint2 = "BlackOnly"
              End If
            Else
              .EnablePrint2 = "Off"
            End If


            'Print for 相互
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
              ' This uses the same precedence as print: colour gives All, black-and-white only
              ' gives BlackOnly, and when neither is set the field is left unchanged.
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrintSend2 = "BlackOnly"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            'Scan for 相互
            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
              ' Scan depends on colour sending alone, so an enabled scan without colour send
              ' always becomes BlackOnly, and the value is always set.
              If source.PublicUserSetting.ColorSend.IsSend Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            'Copy for 相互
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
              ' This uses the same rules as print, so enabled copy with no print permission leaves
              ' EnableCopy2 unchanged.
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnableCopy2 = "BlackOnly"
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            'Fax for 相互
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
              ' Fax follows the scan rule: colour send gives All and anything else gives BlackOnly
              ' when fax is enabled.
              If source.PublicUserSetting.ColorSend.IsSend Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "BlackOnly"
              End If
            Else
              .EnableFaxSend2 = "Off"
            End If

          End With 'FunctionLimit
        End With 'PublicUserSetting

      End With 'dest

      ' Returns the same object that was written through the ByRef dest parameter.
      Return dest
    End Function


#Region "ConvertList"
    ''' <summary>
    ''' Active Directoryドメインリスト情報へのコンバート(ServerSetting)
    ''' </summary>
    ''' <param name="source">Active Directoryドメインリスト情報のソースとなるデータ構造</param>
    ''' <param name="dest">コンバート後の情報を格納するデータ構造</param>
    ''' <remarks>
    '''   AuthSettingのAuthMode/ServerSetting/ActiveDirectoryDomainInfoListをコンバートする。
    ''' </remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                     ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                 As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' When dest is Nothing, a new object is created; the ByRef parameter passes it back to the
      ' caller as well as returning it.
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      End If

      With dest
        .Index = source.Index
        ' Entry stays a string here, while the authentication-server overload converts the same
        ' value to a Boolean.
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return dest
    End Function

    ''' <summary>
    ''' 認証サーバー情報へのコンバート(ServerSetting)
    ''' </summary>
    ''' <param name="source">認証サーバー情報のソースとなるデータ構造</param>
    ''' <remarks>
    '''   AuthSettingをコンバートする。
    ''' </remarks>
    Public Overloads Shared Function ConvertList(ByVal source As CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      ' 認証サーバー情報の新規作成
      Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      ' Builds the single entry for slot "1" from the field that matches the server type: the
      ' domain for ActiveDirectory, the tree for Nds, the domain for Ntlm. Any other type returns
      ' an entry with constructor defaults and no Index.
      With dest
        ' 認証種類別に設定
        Select Case source.ServerType
          Case "ActiveDirectory"
            .Index = "1"
            .IsEntryInfo = True
            .ServerName = source.ActiveDirectoryDomain
            .ServerType = "ActiveDirectory"
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' Applied after the fields are set so that a Deleted state on the new entry is stored
            ' as Registered.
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
    ''' 認証サーバー情報へのコンバート(ActiveDirectoryDomainInfoList)
    ''' </summary>
    ''' <param name="source">認証サーバー情報のソースとなるデータ構造</param>
    ''' <remarks>
    '''   AuthSettingのAuthMode/ServerSetting/ActiveDirectoryDomainInfoListをコンバートする。
    ''' </remarks>
    Public Overloads Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
      ' 認証サーバー情報の新規作成
      Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo With _
      {
        .Index = source.Index, _
        .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry), _
        .ServerType = "ActiveDirectory", _
        .ServerName = source.ActiveDirectoryDomain _
      }
      ' Set after the initializer because it writes into a nested object rather than a property of
      ' dest itself.
      dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

      SetEditFlag(dest.EditFlag)

      Return dest
    End Function

    ''' <summary>
    ''' DataObjectV53 EEditFlag変換メソッド(CServerInfoのEditFlag用)
    ''' </summary>
    ''' <param name="enmEditFlag">認証サーバー情報編集状態（設定値：V3.2を元に設定)</param>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
      ' Only Deleted is remapped, to Registered; every other state passes through unchanged.
      Select Case enmEditFlag
        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
          enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
      End Select
    End Sub
#End Region

  End Class
End Namespace
