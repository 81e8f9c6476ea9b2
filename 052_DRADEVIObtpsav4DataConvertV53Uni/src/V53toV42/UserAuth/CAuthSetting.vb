' Converts a V53 user-authentication setting into the V42 form. ConvertItem walks it section by
' section (common mode, auth mode with its server setting, track mode, public user), copying most
' fields directly. It translates the values the V42 side holds differently: combined auth types
' are collapsed, "UserSelect" tracking is resolved with a caller flag, and the string-valued
' "...2" function limits are turned back into booleans. ConvertList copies one Active Directory
' domain entry and is called once for each entry of the domain list.
Namespace V53toV42.UserAuth
Public Class CAuthSetting


  ''' <summary>
  ''' Fills dest in place when given and creates it when Nothing; because dest is ByRef the caller's
  ''' variable receives the new object, which is also returned. Every nested source section is read
  ''' without null checks, so all must be present, and the nested V42 sections of dest are written
  ''' into rather than replaced.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV42.Device.UserAuth.CAuthSetting
    Dim indexDomain As Integer = 0
    If dest Is Nothing Then
      dest = New DataObjectV42.Device.UserAuth.CAuthSetting
    End If
    With dest
      With .CommonMode
        .LimitAction = source.CommonMode.LimitAction
        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
      End With

      With .AuthMode
        ' Combined authentication types are reduced to one: "DeviceAndServer" takes the source's
        ' DefaultAuthType, "DeviceAndExtServer" becomes "Device", and any other value, for example
        ' "Device", is copied unchanged.
        If source.AuthMode.AuthType = "DeviceAndServer" Then
          .AuthType = source.AuthMode.DefaultAuthType
        ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
          .AuthType = "Device"
        Else
          .AuthType = source.AuthMode.AuthType
        End If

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

          ' A new list replaces whatever dest held, so entries never accumulate across repeated
          ' conversions; source entries are added in their original order, one ConvertList result
          ' each.
          .ActiveDirectoryDomainInfoList = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

          ' An empty source list skips the loop and leaves the new list empty; the source list
          ' itself must not be Nothing, since its Count is read.
          For indexDomain = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(indexDomain)))
          Next

          ' All flags are first copied as booleans. The five for print, print-send, copy, scan and
          ' fax send are then overwritten from the matching "...2" strings below, so only those
          ' strings decide them, while box, USB, mobile print, web browser and the rest keep their
          ' copied values.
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

            ' Only the exact string "Off" gives False; any other value, including "BlackOnly" or
            ' Nothing (which VB compares as an empty string), gives True.
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If

            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If

            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If

            If source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
            End If

            If source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
            End If

          End With
        End With

      End With

      With .TrackMode
        .TrackType = source.TrackMode.TrackType
        ' The check reads the value just copied into dest, so only "UserSelect" is resolved: with
        ' the caller's IsNeedTrack flag set it becomes "OnWithUserAuthentication", otherwise
        ' "None". Any other track type passes through as is.
        If .TrackType = "UserSelect" Then
          If IsNeedTrack Then
            .TrackType = "OnWithUserAuthentication"
          Else
            .TrackType = "None"
          End If
        End If

      End With

      ' Public user fields are copied directly first; the function-limit strings below then
      ' rewrite several flags in FunctionLimit, ColorPrint, BwPrint and ColorSend, so the values
      ' copied for those are not final.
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

          ' Same rule as for the server setting: exactly "Off" disables the function, and any
          ' other value enables it.
          If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off" Then
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
          Else
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
          End If
          If source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
          Else
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
          End If
          If source.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off" Then
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
          Else
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
          End If
          If source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" Then
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
          Else
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
          End If
          If source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
          Else
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
          End If

          ' Colour and black-and-white print permission come from EnablePrint2, EnablePrintSend2
          ' and EnableCopy2 together, with "All" ranked above "BlackOnly". For example,
          ' EnablePrint2 "BlackOnly" with EnableCopy2 "All" takes this first branch and enables
          ' both. EnablePrint2 "Off", EnablePrintSend2 "BlackOnly" and EnableCopy2 "Off" give
          ' colour False and black-and-white True. With neither value present in any of the three,
          ' both are False.
          If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "All" _
          OrElse source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All" _
          OrElse source.PublicUserSetting.FunctionLimit.EnableCopy2 = "All" Then
            'print and copy is on
            dest.PublicUserSetting.ColorPrint.IsPrint = True
            dest.PublicUserSetting.BwPrint.IsPrint = True
          ElseIf source.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly" _
          OrElse source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly" _
          OrElse source.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly" Then
            'print and copy is black only
            dest.PublicUserSetting.ColorPrint.IsPrint = False
            dest.PublicUserSetting.BwPrint.IsPrint = True
          Else
            'print and copy is off
            dest.PublicUserSetting.ColorPrint.IsPrint = False
            dest.PublicUserSetting.BwPrint.IsPrint = False
          End If

          ' Sending is denied only when scan and fax send are both exactly "Off"; for example,
          ' EnableScan2 "Off" with EnableFaxSend2 "All" still leaves IsSend True.
          If source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" _
          AndAlso source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
            dest.PublicUserSetting.ColorSend.IsSend = False
          Else
            dest.PublicUserSetting.ColorSend.IsSend = True
          End If

        End With

      End With

    End With

    Return dest
  End Function
  ''' <summary>
  ''' Returns a new V42 domain entry with Index, Entry and the domain name copied unchanged; nothing
  ''' is looked up or validated.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    With dest
      .Index = source.Index
      .Entry = source.Entry
      .ActiveDirectoryDomain = source.ActiveDirectoryDomain
    End With

    Return dest
  End Function

End Class
End Namespace
