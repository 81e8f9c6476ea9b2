' Converts V4.2 user-authentication settings into the V6.6 structure. ConvertItem walks the nested
' groups (common mode, auth mode with server settings, track mode, public-user settings) and
' copies each field, using ConvertList to rebuild the Active Directory domain list one entry at a
' time. V6.6 adds string-valued function limits ("All", "BlackOnly", "Off") alongside the old
' boolean flags. For the server setting they are derived from the boolean alone. For the public
' user they combine the function flag with the colour and black-and-white print or send flags.
Imports DRADEVIO.bt.psa.v4

Namespace V42toV66.UserAuth
  Public Class CAuthSetting

#Region "method"

#Region "Convert"

    ''' CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting) As DataObjectV66.Device.UserAuth.CAuthSetting

      Dim _Count As Integer = 0

      ' ByRef dest means a Nothing argument is replaced by the new object in the caller's variable
      ' as well as being returned.
      If dest Is Nothing Then
        dest = New DataObjectV66.Device.UserAuth.CAuthSetting()
      End If

      With dest

        ' CCommonMode
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        ' CAuthMode
        With .AuthMode
          .AuthType = source.AuthMode.AuthType
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          ' CServerSetting
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is always replaced by a new list, so entries already held by an
            ' existing dest are dropped and the result mirrors the source in order.
            .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

            For _Count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_Count)))
            Next

            With .FunctionLimit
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

              ' For the server setting no colour information is consulted, so each string limit is
              ' binary: a True flag gives "All", anything else gives "Off". For example,
              ' IsEnableCopy False yields EnableCopy2 "Off", and it never becomes "BlackOnly".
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

          End With

        End With

        ' CTrackMode
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
        End With

        With .PublicUserSetting
          .AuthNo = source.PublicUserSetting.AuthNo
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          ' The public user's password and overwrite flag are copied unchanged.
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName
          .IconID = source.PublicUserSetting.IconID

          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With

          With .BwPrint
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With

          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With

          With .ColorSend
            .IsSend = source.PublicUserSetting.ColorSend.IsSend
          End With

          ' CFunctionLimit
          With .FunctionLimit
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

            ' UnityV4.2の設定項目集約対応
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
              ' Colour permission takes priority over black-and-white. Example: IsEnablePrint
              ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly". If both
              ' IsPrint flags are False, EnablePrint2 is not assigned and keeps whatever dest
              ' already held.
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then '既存の個別設定をもとに情報を確認する(第一優先)
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then '既存の個別設定をもとに情報を確認する(第二優先)
                .EnablePrint2 = "BlackOnly"
              Else
                '4.2のIsEnablePrintがONで、個別設定のIsPrintがOFFの場合はあり得ないのだが念のため
              End If
            Else
              .EnablePrint2 = "Off"
            End If
            ' Print-send is derived from the same ColorPrint and BwPrint flags as print, with the
            ' same unassigned case when both are False.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then '既存の個別設定をもとに情報を確認する(第一優先)
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then '既存の個別設定をもとに情報を確認する(第二優先)
                .EnablePrintSend2 = "BlackOnly"
              Else
                '4.2のIsEnablePrintがONで、個別設定のIsPrintがOFFの場合はあり得ないのだが念のため
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If
            ' Scan depends only on ColorSend.IsSend and has no unassigned case. When scanning is
            ' enabled, IsSend True gives "All" and False gives "BlackOnly", so black-and-white
            ' scanning is assumed whenever colour sending is off.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
              If source.PublicUserSetting.ColorSend.IsSend = True Then '既存の個別設定をもとに情報を確認する(第一優先)
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If
            ' Copy is also derived from the print flags rather than a separate copy flag, so a
            ' user with colour print allowed gets "All" for copy.
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then '既存の個別設定をもとに情報を確認する(第一優先)
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then '既存の個別設定をもとに情報を確認する(第二優先)
                .EnableCopy2 = "BlackOnly"
              Else
                '4.2のIsEnablePrintがONで、個別設定のIsPrintがOFFの場合はあり得ないのだが念のため
              End If
            Else
              .EnableCopy2 = "Off"
            End If
            ' Fax send follows the scan rule: it is keyed on ColorSend.IsSend and always gets one
            ' of the three values.
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
              If source.PublicUserSetting.ColorSend.IsSend = True Then '既存の個別設定をもとに情報を確認する(第一優先)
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
    ''' アクティブ ディレクトリ ドメインのリスト
    ''' </summary>
    ''' <param name="source">ActiveDirectoryDomainのリスト</param>
    ''' <returns>ActiveDirectoryDomainのリスト</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Converts one domain entry into a new V6.6 object, copying index, entry and domain name;
      ' the caller adds it to the list in source order.
      Dim obj As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      With obj
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return obj
    End Function

#End Region
#End Region

  End Class
End Namespace
