' Converts user-authentication settings from the V64 model to V611. ConvertItem copies common,
' auth, track and public-user settings into a destination it creates when Nothing. It changes
' values in three places: a DeviceAndServer auth type becomes the default auth type, five server
' function limits are decided by V64 text flags, and a UserSelect track type is resolved by the
' IsNeedTrack argument. ConvertList converts one Active Directory domain entry and is called once
' per source entry.
Namespace V64toV611.UserAuth
  Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
      Dim Index As Integer = 0

      ' dest is ByRef, so a newly created object also replaces the caller's Nothing.
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.UserAuth.CAuthSetting()
      End If

      With dest
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        With .AuthMode
          '20130801追加始
          '同時認証とサーバー連動を分ける処理を追加
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            .AuthType = source.AuthMode.DefaultAuthType
          Else
            .AuthType = source.AuthMode.AuthType
          End If
          '20130801追加終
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
            ' The domain list is replaced with a new one on every call, so entries dest already
            ' held are dropped, and each source entry is converted through ConvertList in source
            ' order.
            .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
            Next

            ' For Print, PrintSend, Copy, Scan and FaxSend these boolean copies are provisional,
            ' because the block below overwrites them from the V64 text fields; moving that block
            ' above these lines would let the copied values win.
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
              '<!-- V3.5.1 Add Start 2013.03.28 -->
              .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
              .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
              '<!-- V3.5.1 Add End 2013.03.28 -->
              '<!-- V5.9.5 Add Start 2017.03.24 -->
              .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
              .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
              '<!-- V5.9.5 Add End 2017.03.24 -->

              With source.AuthMode.ServerSetting.FunctionLimit
                ' Only the exact text Off gives False, and any other text, such as On, gives True;
                ' the same rule is used for the four flags that follow.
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
        End With

        With .TrackMode
          ' The V64 track type is copied first and then checked: UserSelect becomes
          ' OnWithUserAuthentication when IsNeedTrack is True and None when it is False, while
          ' every other value stays as copied.
          .TrackType = source.TrackMode.TrackType

          If .TrackType = "UserSelect" Then
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With

        ' Public-user settings, including the password, are copied field by field into the objects
        ' dest already holds, with none of the value changes made above.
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
          ' Unlike the server function limits, these Enable values are copied directly and no Off
          ' text check is applied.
          With .FunctionLimit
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
            '<!-- V3.5.1 Add Start 2013.03.28 -->
            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
            '<!-- V3.5.1 Add End 2013.03.28 -->
            '<!-- V5.9.5 Add Start 2017.03.24 -->
            .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
            .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
            '<!-- V5.9.5 Add End 2017.03.24 -->
          End With
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Returns a new V611 domain entry on each call, so the list built in ConvertItem holds new
    ''' entry objects rather than the V64 ones.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim Dest As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With Dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return Dest
    End Function

  End Class
End Namespace
