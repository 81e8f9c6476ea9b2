' Converts V42.2 authentication and tracking settings to the V6.3 model. ConvertItem copies the
' general mode, the authentication mode with its server setting, the tracking mode and the public
' user setting into the destination's existing sub-objects. It calls ConvertList once for each
' Active Directory domain entry. Besides copying the old boolean function limits, it derives the
' V6.3 string limits "All", "BlackOnly" and "Off". For the server setting these come straight from
' each boolean; for the public user they also depend on the colour and black-and-white print and
' colour send permissions. The source and its sub-objects are read without null checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V422toV63.UserAuth
  ''' <summary>
  ''' V42.2 認証設定からV6.3 認証設定への変換クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定データを変換する
    ''' </summary>
    ''' <param name="source">変換元の認証設定データ</param>
    ''' <param name="dest">変換先の認証設定データ格納用オブジェクト</param>
    ''' <returns>変換された認証設定データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting,
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
      ' lngIndex only serves as the counter for the Active Directory domain loop below.
      Dim lngIndex As Integer = 0

      ' dest is ByRef, so a new object created for a Nothing argument is also stored back in the
      ' caller's variable.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
      End If

      With dest
        '一般設定(5.1V : 認証/集計管理共通)
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        '認証方式
        With .AuthMode
          .AuthType = source.AuthMode.AuthType
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin
          'サーバー設定
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            ' The domain list is replaced by a new empty list before it is filled, so entries from
            ' an earlier value of dest are dropped; source entries are converted in index order,
            ' which keeps the table order.
            .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            For lngIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(lngIndex)))
            Next
            '5.1S機能制限(旧)
            With .FunctionLimit
              ' The old 5.1S flags are copied one to one and kept alongside the new string limits
              ' set below.
              .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
              .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
              .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
              .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
              .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
              .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
              .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
              .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
              .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
              .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
              .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

              'サーバー設定のコピー機能制限設定の値を V6.3機能制限(新)に設定する
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                .EnableCopy2 = "All"
              Else
                .EnableCopy2 = "Off"
              End If
              'サーバー設定のスキャン機能制限設定の値を V6.3機能制限(新)に設定する
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "Off"
              End If
              'サーバー設定のプリント/保存機能制限設定の値を V6.3機能制限(新)に設定する
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                .EnablePrintSend2 = "All"
              Else
                .EnablePrintSend2 = "Off"
              End If

              'サーバー設定のファクス機能制限設定の値を V6.3機能制限(新)に設定する
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "Off"
              End If

              'サーバー設定の従来のプリント制限設定の値を V6.3機能制限(新)に設定する
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If
            End With
          End With
        End With

        '集計設定
        With .TrackMode
          ' Only TrackType is carried over from the tracking mode.
          .TrackType = source.TrackMode.TrackType
        End With

        '一般ユーザー設定
        With .PublicUserSetting
          .AuthNo = source.PublicUserSetting.AuthNo
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          ' The password is copied unchanged together with its OverWritePassword flag.
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName
          .IconID = source.PublicUserSetting.IconID
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With
          'プリント回数制限(モノクロ)
          With .BwPrint
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With
          'プリント回数制限(カラー)
          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With
          'プリント回数制限(カラー:送信)
          With .ColorSend
            .IsSend = source.PublicUserSetting.ColorSend.IsSend
          End With
          '5.1S機能制限(旧)
          With .FunctionLimit
            ' The old public user flags are kept as they are; the string limits below are derived
            ' from them.
            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
            .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

            '従来のプリント制限の値を V6.3機能制限(新)に設定する
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint
                .EnablePrint2 = "BlackOnly"
              Else
                .EnablePrint2 = "Off"
              End If
            Else
              .EnablePrint2 = "Off"
            End If

            '従来のプリント/保存制限の値を V6.3機能制限(新)に設定する
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrintSend2 = "BlackOnly"
              Else
                .EnablePrintSend2 = "Off"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            '従来のスキャン制限の値を V6.3機能制限(新)に設定する
            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
              If source.PublicUserSetting.ColorSend.IsSend Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            '従来の制限の値を V6.3機能制限(新)に設定する
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnableCopy2 = "BlackOnly"
              Else
                .EnableCopy2 = "Off"
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            '従来のファクス送信制限の値を V6.3機能制限(新)に設定する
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

      Return dest

    End Function

    ''' <summary>
    ''' Active DirectoryドメインテーブルデータリストをV42.2 Active DirectoryドメインテーブルデータリストからV6.3 Active Directoryドメインテーブルデータリストに変換する
    ''' </summary>
    ''' <param name="source">変換元のディレクトリ情報</param>
    ''' <returns>変換されたV6.3ディレクトリ情報</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Converts a single domain entry into a new V6.3 object, copying its index, entry and domain
      ' name unchanged; ConvertItem calls it once per entry of the source list.
      Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      With dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return dest
    End Function

  End Class

End Namespace
