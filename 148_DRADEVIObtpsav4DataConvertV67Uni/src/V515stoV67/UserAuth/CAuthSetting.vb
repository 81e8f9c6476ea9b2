' Converts user-authentication settings from the 5.15s data model to 6.7. ConvertItem copies the
' common, auth, track and public-user groups field by field into a target it is given or creates.
' It calls ConvertList once per Active Directory domain entry to build a fresh domain list. It
' also derives the string permission fields ending in 2 from the 5.15s booleans. For the server
' function limits each boolean maps to "All" or "Off"; for the public user, the colour and
' black-and-white print and send flags can also select "BlackOnly".
Namespace V515stoV67.UserAuth
Public Class CAuthSetting
  ''' <summary>
  ''' Certification setting conversion class constructor
  ''' </summary>
  Public Sub New()

  End Sub
  ''' <summary>
  ''' Convert the items of authentication settings.
  ''' </summary>
  ''' <param name="source">Certification item information (V5.15s)</param>
  ''' <param name="dest">Certification item information (V6.7)</param>
  ''' <returns>Certification item information (V6.7)</returns>
  Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting) _
                               As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
    Dim intCount As Integer = 0
    ' When dest is Nothing a new setting is created and, because dest is ByRef, written back to
    ' the caller; otherwise the existing object's groups are overwritten in place.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
    End If
    With dest
      ' CommonMode, AuthMode and the nested groups are filled on dest's existing sub-objects
      ' rather than replaced; the domain list below is the one member swapped for a new instance.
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
          ' The domain list is always replaced with a new collection, so entries already on dest
          ' are dropped. A zero-count source leaves it empty, because For 0 To -1 runs no
          ' iterations.
          .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
          For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
          Next intCount
          ' Every server-side permission boolean is copied first. The string fields below are then
          ' derived from five of them: copy, scan, print send, fax send and print.
          With .FunctionLimit()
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

            ' At server level each derived field has two states: True becomes "All" and False
            ' becomes "Off".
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
      With .TrackMode
        .TrackType = source.TrackMode.TrackType
      End With
      ' Public-user fields are copied straight across, including the password and the
      ' OverWritePassword flag; only the FunctionLimit block below derives new values.
      With .PublicUserSetting
        .AuthNo = source.PublicUserSetting.AuthNo
        .UserType = source.PublicUserSetting.UserType
        .Address = source.PublicUserSetting.Address
        .UserName = source.PublicUserSetting.UserName
        .OverWritePassword = source.PublicUserSetting.OverWritePassword
        .Password = source.PublicUserSetting.Password
        .TargetTrackType = source.PublicUserSetting.TargetTrackType
        .TrackID = source.PublicUserSetting.TrackID                         'BT-548
        .TrackName = source.PublicUserSetting.TrackName                     'BT-576
        .IconID = source.PublicUserSetting.IconID                           'BT-941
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
          ' Print, print-send and copy share one rule: "Off" when the function is disabled, "All"
          ' when colour printing is allowed, and "BlackOnly" when only black-and-white printing
          ' is. For example, IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
          ' gives "BlackOnly". If the function is enabled but neither print flag is set,
          ' EnablePrint2 is not assigned and keeps whatever value dest already had.
          If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
            If source.PublicUserSetting.ColorPrint.IsPrint = True Then  ' color
              .EnablePrint2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If

          ' Same rule as EnablePrint2, driven by the print flags; with both print flags False the
          ' field keeps its prior value.
          If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
            If source.PublicUserSetting.ColorPrint.IsPrint = True Then  ' color
              .EnablePrintSend2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If

          ' Scan and fax send use ColorSend.IsSend instead of the print flags, and every path
          ' assigns a value. Enabled with colour send gives "All", enabled without it gives
          ' "BlackOnly", and disabled gives "Off".
          If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
            If source.PublicUserSetting.ColorSend.IsSend = True Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If

          ' Copy follows the print rule, so its colour level comes from ColorPrint and BwPrint,
          ' not from ColorSend.
          If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
            If source.PublicUserSetting.ColorPrint.IsPrint = True Then  ' color
              .EnableCopy2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If

          ' Fax send mirrors scan: ColorSend.IsSend True gives "All", and False gives "BlackOnly".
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
    ' The returned object is the same instance left in dest.
    Return dest
  End Function
  ''' <summary>
  ''' Convert items in the list of the host name of the Active Directory domain (AD)
  ''' </summary>
  ''' <param name="source">Host name of Active Directory domain (AD) Item information (5.15s)</param>
  ''' <returns>Host name of Active Directory domain (AD) Item information (67)</returns>
  Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

    ' Each call builds a new 6.7 domain entry from the source's index, entry and domain values, so
    ' the converted list shares no entry objects with the source.
    Dim retCActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

    With retCActiveDirectoryDomainInfo
      .Index = source.Index
      .Entry = source.Entry
      .ActiveDirectoryDomain = source.ActiveDirectoryDomain
    End With
    Return retCActiveDirectoryDomainInfo
  End Function

End Class
End Namespace
