' Converts the V72 user authentication setting to V61 by copying the common mode, auth mode,
' server setting, track mode and public user blocks. A few values are remapped on the way: the
' auth type "DeviceAndExtServer", the track type "UserSelect" and five server function limits
' derived from string fields. ConvertItem does all of this. ConvertList converts one Active
' Directory domain entry, and ConvertItem calls it for each entry in order.
Namespace V72toV61.UserAuth
  Public Class CAuthSetting
    ''' <summary>
    ''' When dest is Nothing a new V61 setting is created and returned through ByRef. Every nested
    ''' V61 block reached through With must already exist on dest, since none is created here except
    ''' the Active Directory list. IsNeedTrack affects only the "UserSelect" track type.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV61.Device.UserAuth.CAuthSetting
      Dim i As Integer = 0
      If dest Is Nothing Then
        dest = New DataObjectV61.Device.UserAuth.CAuthSetting
      End If
      With dest
        ' LimitAction and the no-auth print and pull-scan flags are copied unchanged.
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With
        With .AuthMode
          '↓↓2014/12/09 ADD BEGIN
          'DeviceAndServerDeviceAndExtServerはネットワーク管理フォルダが無い為特定選択中に出力しても
          'DeviceAndServerに読み込ませるのは保留。ただしV2側にDeviceAndExtServerが無い為出力だけは許容で行う
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            .AuthType = source.AuthMode.AuthType
          ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
            ' Only "DeviceAndExtServer" is rewritten, to "Device". "DeviceAndServer" and every
            ' other auth type pass through unchanged.
            .AuthType = "Device"
          Else
            .AuthType = source.AuthMode.AuthType
          End If
          '↑↑2014/12/09 ADD END
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          ' Group
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            '追加(Gaia)
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            '追加(Gaia)
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

            '追加(Gaia)　複数AD作成
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The list is always replaced, never merged, so entries already on a reused dest are
            ' dropped. An empty source gives an empty list, and the order follows the source
            ' index.
            .ActiveDirectoryDomainInfoList = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
            Next
            '<-- 追加(Gaia)　複数AD作成

            ' 追加(Gaia/Zest-b) 扱うオプション10月20日(木)
            With .FunctionLimit
              .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
              .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
              .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
              .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
              .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
              .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb ' 追加(Gaia/Zest-b)
              .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput '追加(Gaia)
              .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice '追加(Gaia)
              .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint '追加(Gaia)
              .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead '追加(Gaia)
              .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
              .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload '追加(Gaia)
              .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload '追加(Gaia)
            End With

            ' This block must run after the boolean copies above, because it overwrites five of
            ' them. Each flag is False only when its V72 string equals "Off" and True otherwise.
            ' For example, EnablePrint2 = "BlackOnly" sets IsEnablePrint to True even if the V72
            ' IsEnablePrint was False. A Nothing string compares as empty under VB's = operator,
            ' so it also gives True.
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
        ' Track
        With .TrackMode
          ' The V72 track type is copied first, so every value except "UserSelect" passes through
          ' unchanged.
          .TrackType = source.TrackMode.TrackType

          ' 追加(Gaia)
          If .TrackType = "UserSelect" Then
            ' "UserSelect" is resolved here using IsNeedTrack. True gives
            ' "OnWithUserAuthentication" and False gives "None".
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If

          End If

        End With
        ' Public
        With .PublicUserSetting
          ' The public user's identity, password, track and icon values are copied unchanged,
          ' followed by the print counters. TotalPrint has only Limit and IsLimitOn, while the
          ' black-and-white and colour blocks also carry IsPrint.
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
          '追加(Gaia/Zest-b)
          With .FunctionLimit
            ' Unlike the server function limit, the public user's Enable values are copied
            ' directly, with no "Off" to boolean mapping.
            .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
            .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
            .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
            .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
            .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb ' 追加(Gaia/Zest-b)
            .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice '追加(Gaia)
            .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint '追加(Gaia)
            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead '追加(Gaia)
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
            .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload '追加(Gaia)
            .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload '追加(Gaia)
          End With
        End With
      End With
      Return dest
    End Function


    ''追加(Gaia)　複数AD作成
    Public Shared Function ConvertList(source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Each call returns a new V61 entry with Index, Entry and ActiveDirectoryDomain copied as
      ' they stand.
      Return New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
          .Index = source.Index,
          .Entry = source.Entry,
          .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        }
    End Function
    ''<-- 追加(Gaia)　複数AD作成


  End Class

End Namespace
