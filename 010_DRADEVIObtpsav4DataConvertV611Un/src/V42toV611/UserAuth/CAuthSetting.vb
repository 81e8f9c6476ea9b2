' Converts V42 user-authentication settings into the V611 model. ConvertItem fills a V611 object
' supplied by the caller, or a newly created one, section by section: common mode, auth mode with
' its server setting, track mode and public user setting. Most values are copied directly. The
' V611 model adds string-valued function limits (EnablePrint2, EnableCopy2 and so on) that have no
' V42 counterpart. These are derived from the V42 boolean limits and, for the public user, also
' from its color and black-and-white print and send permissions. ConvertList converts one Active
' Directory domain entry and is called for each entry of the server's domain list.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace V42toV611.UserAuth

  Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting _
                                             ) As DataObjectV611.Device.UserAuth.CAuthSetting

      Dim i As Integer = 0

      ' dest is ByRef, so a created object reaches the caller both through dest and through the
      ' return value. CConvertDevice passes Nothing here and takes the returned object.
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.UserAuth.CAuthSetting
      End If

      With dest
        'CommonMode
        With .CommonMode
          ' CommonMode, AuthMode, ServerSetting, TrackMode and PublicUserSetting on dest are
          ' written into, not created, so they must already exist. Source is likewise read without
          ' Nothing checks.
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        'AuthMode
        With .AuthMode

          .AuthType = source.AuthMode.AuthType
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser

          'AuthMode Public
          .IsPublicUser = source.AuthMode.IsPublicUser

          'AuthMode Admin
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          'ServerSetting
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

            'V50
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            'CActiveDirectoryDomainInfoList
            .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            ' The destination domain list was replaced by a new one just above, so existing
            ' entries are dropped. Each source entry is converted in index order and appended.
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
            Next


            With .FunctionLimit
              ' The V42 booleans are kept alongside the derived strings set below, and at server
              ' level the two always agree.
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
              '#42 V42.61
              .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
              'Copy()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                ' At server level each derived limit depends only on its own V42 flag: True gives
                ' "All" and False gives "Off". "BlackOnly" is never produced here, unlike in the
                ' public-user block below.
                .EnableCopy2 = "All"
              Else
                .EnableCopy2 = "Off"
              End If
              'Scan()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "Off"
              End If
              'PrintSend()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                .EnablePrintSend2 = "All"
              Else
                .EnablePrintSend2 = "Off"
              End If
              'FaxSend()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "Off"
              End If
              '  #Print()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If
            End With

          End With
        End With

        'TrackMode
        With .TrackMode

          ' Only the track type is carried over for TrackMode.
          .TrackType = source.TrackMode.TrackType

        End With

        'PublicUserSetting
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

          ' Each print counter keeps both its limit value and whether the limit applies. BwPrint
          ' and ColorPrint also carry whether that kind of printing is allowed, which feeds the
          ' derived limits below.
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With
          'BwPrint
          With .BwPrint
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With
          'ColorPrint
          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With
          'ColorSend
          With .ColorSend
            ' ColorSend holds only IsSend, which later decides between "All" and "BlackOnly" for
            ' Scan and FaxSend.
            .IsSend = source.PublicUserSetting.ColorSend.IsSend
          End With
          'FunctionLimit
          With .FunctionLimit
            ' For the public user a derived string can be "Off" while its copied boolean is True,
            ' for example when Print is enabled but neither color nor black-and-white printing is
            ' allowed.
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
            '#42 V42.61
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
            '  #Print()
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
              ' Print, PrintSend and Copy share one rule. If the function is disabled the result
              ' is "Off". Otherwise, color printing allowed gives "All", else black-and-white
              ' printing allowed gives "BlackOnly", else "Off", and color wins when both are
              ' allowed. For example, IsEnablePrint True, ColorPrint.IsPrint False and
              ' BwPrint.IsPrint True yields "BlackOnly".
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrint2 = "BlackOnly"
              Else
                .EnablePrint2 = "Off"
              End If
            Else
              .EnablePrint2 = "Off"
            End If
            'PrintSend()
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrintSend2 = "BlackOnly"
              Else
                .EnablePrintSend2 = "Off"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If
            'Scan()
            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
              ' Scan and FaxSend use ColorSend.IsSend instead of the print flags, and an enabled
              ' function is never "Off": color sending allowed gives "All", otherwise "BlackOnly".
              ' So IsEnableScan True with IsSend False yields "BlackOnly".
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If
            'Copy()
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnableCopy2 = "BlackOnly"
              Else
                .EnableCopy2 = "Off"
              End If
            Else
              .EnableCopy2 = "Off"
            End If
            ' #FaxSend()
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
              ' Same rule as Scan above, driven by IsEnableFaxSend and ColorSend.IsSend.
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

    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                             ) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' Builds a new V611 entry from a single V42 entry by copying Index, Entry and
      ' ActiveDirectoryDomain, and source must not be Nothing.
      Dim obj As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      With obj
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return obj

    End Function

  End Class
End Namespace
