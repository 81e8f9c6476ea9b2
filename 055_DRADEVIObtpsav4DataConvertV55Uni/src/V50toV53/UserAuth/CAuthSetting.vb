' Copies V50 user-authentication settings into V53 form. ConvertItem walks the common mode, the
' authentication mode with its server settings, the track mode and the public-user settings. Most
' fields are copied unchanged, but it renames one server type, rebuilds the Active Directory
' domain list through ConvertList, and derives the public user's three-way function limits from
' V50 enable and colour flags. Nested V53 members such as CommonMode, AuthMode, ServerSetting and
' PublicUserSetting are written into, not created, so dest must already hold them.
Namespace V50toV53.UserAuth
Public Class CAuthSetting


#Region "変換(コピー)"

  ''' <summary>
  ''' アイテムを変換
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="dest"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

    Dim iIndex As Integer = 0

    ' A Nothing dest is created and handed back through the ByRef parameter, which is how
    ' CConvertDevice gets a new object when it passes Nothing.
    If dest Is Nothing Then
      dest = New DataObjectV53.Device.UserAuth.CAuthSetting
    End If

    With dest
      '共通項目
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
          ' The V50 value NdsOverTcpIp becomes Nds in V53, and any other server type is copied
          ' unchanged. For example, NdsOverTcpIp yields Nds, while Nds stays Nds.
          If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
            .ServerType = "Nds"
          Else
            .ServerType = source.AuthMode.ServerSetting.ServerType
          End If
          .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
          .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
          .NdsTree = source.AuthMode.ServerSetting.NdsTree
          .NdsContext = source.AuthMode.ServerSetting.NdsContext
          .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
          .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

          ' The domain list is always replaced by a new one, so earlier dest entries are
          ' discarded; entries are then added in source index order, one converted item per source
          ' item.
          .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
          For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex)))
          Next

          '機能制限
          .FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
          .FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
          .FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
          .FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
          .FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
          .FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
          .FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
          .FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
          .FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
          .FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
          .FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
          .FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
          ' Unlike the public-user block further down, the server setting's three-way limits are
          ' copied as stored in the V50 source, not derived from other flags.
          .FunctionLimit.EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
          .FunctionLimit.EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
          .FunctionLimit.EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
          .FunctionLimit.EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
          .FunctionLimit.EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
        End With
      End With

      ' Only TrackType of the track mode is carried over.
      With .TrackMode
        .TrackType = source.TrackMode.TrackType
      End With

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

        ' Print totals and per-colour limits are copied as they stand; the derived values further
        ' down read these same source flags.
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

          ' Print, print send and copy derive their three-way value from the print colour flags.
          ' Disabled gives Off, enabled with colour print gives All, and enabled with only
          ' black-and-white print gives BlackOnly. If the function is enabled but neither IsPrint
          ' flag is set, nothing is assigned, so the property keeps whatever dest held. Example:
          ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True give BlackOnly.
          If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnablePrint2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If

          ' Print send follows the same rule as print and is keyed to ColorPrint and BwPrint, not
          ' to ColorSend.
          If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnablePrintSend2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If

          ' Scan and fax send use ColorSend.IsSend and always assign a value. An enabled function
          ' is All with colour send and BlackOnly without it, whatever the black-and-white print
          ' flag says.
          If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
            If source.PublicUserSetting.ColorSend.IsSend Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If


          ' Copy follows the print rule, including leaving EnableCopy2 untouched when copying is
          ' enabled but neither colour nor black-and-white print is.
          If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnableCopy2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If

          ' This is the same two-way choice as scan: disabled gives Off, otherwise
          ' ColorSend.IsSend picks All over BlackOnly.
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
  ''' ドメイン情報の変換
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    ' Each call builds a new V53 entry for one source entry, carrying over only Index, Entry and
    ' the domain name.
    Dim Target As New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

    With Target
      .Index = source.Index
      .Entry = source.Entry
      .ActiveDirectoryDomain = source.ActiveDirectoryDomain
    End With
    Return Target
  End Function
#End Region

End Class
End Namespace
