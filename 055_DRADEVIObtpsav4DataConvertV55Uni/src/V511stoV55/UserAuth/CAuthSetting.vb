' Converts the V511s user-authentication setting into the V55 form. ConvertItem copies the common,
' authentication, track and public-user sections field by field into the destination it is given
' or creates. It rebuilds the Active Directory domain list through ConvertList and derives the V55
' string-valued function limits from the old boolean flags. Server function limits map each flag
' to "All" or "Off". Public-user limits also look at the color print and color send settings to
' choose between "All", "BlackOnly" and "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V511stoV55.UserAuth
Public Class CAuthSetting

  '---CAuthSetting
  Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting) As DataObjectV55.Device.UserAuth.CAuthSetting
    Dim iCount As Integer = 0
    ' As dest is ByRef, a setting created here also replaces the caller's Nothing, and the same
    ' instance is returned at the end.
    If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CAuthSetting

    With dest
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
          ' A new list replaces whatever dest held, so the result contains exactly the source
          ' entries. They are converted one by one in source order, and an empty source leaves the
          ' list empty.
          .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
          For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
          Next

          With .FunctionLimit
            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser


            ' The server-setting string limits have no color level: each is "All" when the
            ' matching boolean is True and "Off" otherwise, so IsEnableCopy = False gives
            ' EnableCopy2 = "Off". The boolean fields above are copied too, so both forms describe
            ' the same limits.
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

      ' Only the track type is carried over for the track mode.
      With .TrackMode
        .TrackType = source.TrackMode.TrackType
      End With

      With .PublicUserSetting
        ' Identity, password and track values are copied unchanged; OverWritePassword travels with
        ' the password so the V55 side keeps the same overwrite choice.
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
          .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
          .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
          .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
          .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

          ' Print takes its color level from the print settings. With the function enabled,
          ' ColorPrint.IsPrint = True gives "All", otherwise BwPrint.IsPrint = True gives
          ' "BlackOnly". For example, IsEnablePrint = True, ColorPrint.IsPrint = False and
          ' BwPrint.IsPrint = True yields "BlackOnly". If both print flags are False, the property
          ' is not assigned and keeps whatever value dest already held.
          If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
              .EnablePrint2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If

          ' Print send follows the same rule as print, reading the print color flags rather than
          ' the send color flag.
          If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
              .EnablePrintSend2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If

          ' Scan takes its color level from ColorSend.IsSend and has only two outcomes once
          ' enabled: "All" when color sending is allowed, otherwise "BlackOnly", with no
          ' black-and-white check.
          If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
            If source.PublicUserSetting.ColorSend.IsSend = True Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If

          ' Copy also follows the print rule. Turning off color print while keeping
          ' black-and-white print makes an enabled copy limit "BlackOnly".
          If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
              .EnableCopy2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If

          ' Fax send uses the same ColorSend rule as scan, so with the function enabled it is
          ' never left unassigned.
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


    End With

    Return dest
  End Function

  ''' <summary>
  ''' Builds a new V55 domain entry from one source entry by copying its index, entry and domain
  ''' name; ConvertItem calls it once per list element.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Dim returnData As New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    With returnData
      .Index = source.Index
      .Entry = source.Entry
      .ActiveDirectoryDomain = source.ActiveDirectoryDomain
    End With

    Return returnData
  End Function
End Class
End Namespace
