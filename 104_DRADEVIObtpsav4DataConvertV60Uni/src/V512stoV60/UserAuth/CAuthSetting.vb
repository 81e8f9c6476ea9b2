' Converts the V512s user authentication settings into the V60 form. ConvertItem walks the common
' mode, the auth mode with its server setting, the track mode and the public user setting, copying
' matching fields into sub-objects the V60 destination already holds. It also fills the V60 string
' fields EnableCopy2, EnableScan2, EnablePrintSend2, EnableFaxSend2 and EnablePrint2 from the
' source's Boolean function limits and, for the public user, from its colour print and send
' permissions. ConvertList converts one Active Directory domain entry and runs once per entry
' while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Namespace V512stoV60.UserAuth
  Public Class CAuthSetting

    ''' <summary>
    ''' Because dest is ByRef, a caller's Nothing variable receives the newly created object too;
    ''' the nested With blocks need every sub-object on both sides to be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting) As DataObjectV60.Device.UserAuth.CAuthSetting
      Dim intIndex As Integer = 0
      If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CAuthSetting
      With dest
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With ' source.CommonMode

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
            ' The domain list is replaced by a new collection before filling, so entries already
            ' in dest are dropped, not merged; an empty source list leaves it empty.
            .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

            ' Each entry is converted to a new V60 object and appended in source order, so
            ' position i in the source stays position i in the result.
            For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex)))
            Next

            '
            ' v60 converts
            '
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
              ' For the server setting each string limit has two values only: True maps to "All"
              ' and False to "Off", since no colour flag is read here.
              If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                .EnableCopy2 = "All"
              Else
                .EnableCopy2 = "Off"
              End If
              If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "Off"
              End If
              If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                .EnablePrintSend2 = "All"
              Else
                .EnablePrintSend2 = "Off"
              End If
              If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "Off"
              End If
              If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If
            End With
          End With
        End With ' End AuthMode

        With .TrackMode
          .TrackType = source.TrackMode.TrackType
        End With ' End .TrackMode

        ' Public user fields, including Password and the print limits, are copied unchanged.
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
            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
            .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

            '基本色、ただし、どちらか一つしか定義されていないことは無いので対象外

            ' convert
            ' setting EnablePrint2, EnablePrintSend2 
            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrint2 = "BlackOnly"
              End If
            Else
              .EnablePrint2 = "Off"
            End If

            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrintSend2 = "BlackOnly"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            ' setting EnableScan2 
            If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            ' setting EnableCopy2 
            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnableCopy2 = "BlackOnly"
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            ' setting EnableFaxSend2 
            If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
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
        ' v60 convert END

      End With

      Return dest
    End Function
    ''' <summary>
    ''' Returns a new V60 entry holding the source's Index, Entry and domain name, so the result
    ''' shares no object with the source entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
      Dim objStr As New CActiveDirectoryDomainInfo
      With objStr
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return objStr
    End Function

  End Class
End Namespace
