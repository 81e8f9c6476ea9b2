' Converts V61 authentication settings into V69 ones. ConvertItem walks the common mode, the
' authentication mode with its server setting, the track mode and the public-user setting, copying
' most fields directly and using ConvertList for each Active Directory domain entry. Three places
' change values instead of copying them: a combined device-and-server auth type is replaced by the
' source's default type, five server function limits are set from string fields, and a user-select
' track type is resolved through IsNeedTrack. The destination's nested objects are written in
' place, so they must exist on a supplied dest or after construction.
Namespace V61toV69.UserAuth
  Public Class CAuthSetting
    ''' <summary>[認証設定情報]設定情報の変換処理本体</summary>
    ''' <param name="source">V61設定情報</param>
    ''' <returns>V69設定情報</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV69.Device.UserAuth.CAuthSetting
      Dim iCount As Integer = 0
      If dest Is Nothing Then
          dest = New DataObjectV69.Device.UserAuth.CAuthSetting
      End If
      With dest
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With
        With .AuthMode
          ' A V61 type of "DeviceAndServer" is not carried over as is: V69 receives the source's
          ' DefaultAuthType instead, so with DefaultAuthType set to some type T the result is T.
          ' Any other AuthType is copied unchanged.
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            .AuthType = source.AuthMode.DefaultAuthType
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
            ' The domain list is replaced with a new one and refilled in source order, one
            ' converted entry per source item; an empty source list leaves it empty.
            .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount)))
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
              .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
              .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
            End With
            ' These string fields override five of the booleans copied just above (print,
            ' print-send, copy, scan, fax-send), so this block must stay after that copy. Only the
            ' exact value "Off" gives False; any other string gives True, including an empty one
            ' or Nothing, which VB compares as an empty string.
            With source.AuthMode.ServerSetting.FunctionLimit
              If .EnablePrint2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
              Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
              End If
              If .EnablePrintSend2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
              Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
              End If
              If .EnableCopy2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
              Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
              End If
              If .EnableScan2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
              Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
              End If
              If .EnableFaxSend2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
              Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
              End If
            End With
          End With
        End With
        With .TrackMode
          .TrackType = source.TrackMode.TrackType

          ' A V61 "UserSelect" value is resolved to a fixed type: with IsNeedTrack True it becomes
          ' "OnWithUserAuthentication", otherwise "None"; every other track type stays as copied.
          If .TrackType = "UserSelect" Then
              If IsNeedTrack = True Then
                  .TrackType = "OnWithUserAuthentication"
              Else
                  .TrackType = "None"
              End If
          End If
        End With
        ' Public-user fields, including the password and track identifiers, are copied verbatim
        ' into the existing PublicUserSetting and its nested print-limit objects.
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
          ' Unlike the server-side limits above, these are copied directly, with no "Off" string
          ' mapping.
          With .FunctionLimit
            ' All limits for the public user come from PublicUserSetting.
            .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
            .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
            .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
            .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
            .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
            .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
            .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
            .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
          End With
        End With
      End With
      Return dest
    End Function
    ''' <summary>[認証設定情報]Active Directory Domain 情報変換処理</summary>
    ''' <param name="source">V61Active Directory Domain 情報オブジェクト</param>
    ''' <returns>V69Active Directory Domain 情報オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim destList As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      destList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With destList
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return destList
    End Function

  End Class
End Namespace
