' Converts V50 user-authentication settings into a new or supplied V72 object. ConvertItem walks
' the nested groups in turn: common mode, then auth mode with its server setting, domain list and
' function limits, then track type, then the public user setting. Most fields are copied
' unchanged. In the public user's function limit, however, the text fields such as EnablePrint2
' are derived from the V50 boolean enable flags combined with the print or color send flags.
' ConvertList turns one domain entry into its V72 form and is called once per entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Namespace V50toV72.UserAuth
  Public Class CAuthSetting
    '------------------------------------------------------------------------------
    ''' <summary>
    ''' AuthSetting 50͂72ɕϊ
    ''' </summary>
    ''' <param name="source">ϊ£50</param>
    ''' <param name="dest">ϊ72</param>
    ''' <returns>ϊ72</returns>
    '------------------------------------------------------------------------------
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting) As DataObjectV72.Device.UserAuth.CAuthSetting
      Dim i As Integer = 0

      ' A Nothing dest gets a new V72 object, which the caller also receives through the ByRef
      ' argument.
      If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CAuthSetting

      With dest

        ' Nested groups are written through the sub-objects dest already holds rather than
        ' replaced. Each source group is read without a check, so none may be Nothing.
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        With .AuthMode
          .AuthType = source.AuthMode.AuthType
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is replaced by a new empty one before filling, so any entries dest
            ' held are discarded. For example, a source list of 2 entries is converted at i = 0
            ' and 1 and appended in that order.
            .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

            '>>> 20120110 ID#74
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
            Next
            '<<< 20120110 ID#74
            '>>> 20130510 ID#1344 CSV
            'Private Print,SendɑΉ
            With .FunctionLimit
              ' The server-side limits, including text fields such as EnableCopy2, are copied
              ' unchanged; the public user's limits below compute those text fields instead.
              .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
              .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
              .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
              .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
              .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
              .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
              .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
              '>>> 20130703 ID#1439 UserCSV[Unity^A5]
              .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
              '<<< 20130703 ID#1439 UserCSV[Unity^A5]

              '>>> 20130924 ID#265404
              .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
              '<<< 20130924 ID#265404

              '>>> 20140221 ID#1653 UnityConverge3Ή
              .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
              .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
              '<<< 20140221 ID#1653 UnityConverge3Ή

              .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
              .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
              .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
              .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
              .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
              .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
              .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload
            End With
            '<<< 20130510 ID#1344 CSV
          End With

        End With

        ' Only the track type is carried over from the track mode.
        .TrackMode.TrackType = source.TrackMode.TrackType

        '>>> 20130222 ID#1617 PublicUserŐǉ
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

          '>>> 20141210 265226
          With .TotalPrint
            ' The total, black-and-white and color print groups copy their limit and on/off flag
            ' unchanged. The black-and-white and color groups also copy an IsPrint flag, which the
            ' derivations below read from the source.
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With
          '<<< 20141210 265226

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

          ' >>>>> ver.1.2.2
          .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
          '<<<<< ver.1.2.2

          'add ver.abc 264439
          With .FunctionLimit
            ' These boolean flags are copied unchanged; the text fields below are computed from
            ' the same source flags, not from the copied values.
            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            'add s abc 264439
            .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
            'add e abc 264439
            '>>> 20130703 ID#1439 UserCSV[Unity^A5]
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
            '<<< 20130703 ID#1439 UserCSV[Unity^A5]

            '>>> 20130924 ID#265404
            .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
            '<<< 20130924 ID#265404
            '>>> 20140221 ID#1653 UnityConverge3Ή
            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
            '<<< 20140221 ID#1653 UnityConverge3Ή

            .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
            .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

            ' Print uses a three-way rule: disabled gives "Off", enabled with color printing gives
            ' "All", and enabled with only black-and-white printing gives "BlackOnly". For
            ' example, IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
            ' yields "BlackOnly". When enabled with neither print flag set, no branch assigns, and
            ' EnablePrint2 keeps the value dest already had.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrint2 = "BlackOnly"
              End If
            Else
              .EnablePrint2 = "Off"
            End If

            ' Print-send follows the print rule, keyed on IsEnablePrintSend; with both print flags
            ' off, the existing EnablePrintSend2 is left in place.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrintSend2 = "BlackOnly"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            ' Scan reads the color send flag instead and has an Else, so it is always assigned.
            ' Enabled with ColorSend.IsSend True gives "All", and enabled with it False gives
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

            ' Copy follows the print rule, reading the print flags, and likewise leaves
            ' EnableCopy2 untouched when enabled with neither print flag set.
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnableCopy2 = "BlackOnly"
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            ' Fax send follows the scan rule, so an enabled fax with color send off always becomes
            ' "BlackOnly".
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
        '<<< 20130222 ID#1617 PublicUserŐǉ
      End With

      Return dest
    End Function
    '---------------------------------------------------------------------------
    ''' <summary>
    ''' ActiveDirectoryDomainInfoList[0]̕ϊ
    ''' </summary>
    ''' <param name="source">ϊ£` List[0]</param>
    ''' <returns>72` List[0]</returns>
    '---------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
      ' Builds one new V72 entry from one V50 entry, copying index, entry and domain unchanged;
      ' source must not be Nothing.
      Return New CActiveDirectoryDomainInfo With { _
              .Index = source.Index, _
              .Entry = source.Entry, _
              .ActiveDirectoryDomain = source.ActiveDirectoryDomain _
             }
    End Function

  End Class
End Namespace
