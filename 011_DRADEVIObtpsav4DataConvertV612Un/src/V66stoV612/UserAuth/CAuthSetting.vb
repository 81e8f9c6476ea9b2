' Converts user-authentication settings from one data model to the other. ConvertItem fills a
' supplied or new destination section by section: common mode, authentication mode with its server
' settings, track mode and the public user. It calls ConvertList once per Active Directory domain
' entry. Most members are copied as they are. A few are rewritten on the way: a DeviceAndServer
' auth type, a UserSelect track type resolved through the IsNeedTrack argument, and five server
' function limits taken from string flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth

Namespace V66stoV612.UserAuth
  ''' <summary>
  ''' 認証設定
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAuthSetting

    ''' <summary>
    ''' 変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting

      '値を設定したインスタンスを用意
      If dest Is Nothing Then
        ' A Nothing dest is replaced here, and because it is ByRef the caller's variable receives
        ' the same new object.
        dest = New DataObjectV612.Device.UserAuth.CAuthSetting
      End If

      With dest

#Region "CommonMode"
        With dest.CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

#End Region

#Region "AuthMode"
        With dest.AuthMode
          ' A DeviceAndServer auth type is not copied; the source's DefaultAuthType is written in
          ' its place. Any other value is copied verbatim.
          If (source.AuthMode.AuthType = "DeviceAndServer") Then
            .AuthType = source.AuthMode.DefaultAuthType
          Else
            .AuthType = source.AuthMode.AuthType
          End If

          .IsListOn = source.AuthMode.IsListOn

          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin
#Region "ServerSetting"
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is always replaced by a new one, so entries already in dest are
            ' dropped. Each source entry is converted by ConvertList in order.
            .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For loop1 As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(loop1)))
            Next
            ' These boolean flags are copied first, and five of them are then overwritten below
            ' from string fields.
            Dim srcf = source.AuthMode.ServerSetting.FunctionLimit
            With .FunctionLimit
              .IsEnablePrint = srcf.IsEnablePrint
              .IsEnableScan = srcf.IsEnableScan
              .IsEnablePrintSend = srcf.IsEnablePrintSend
              .IsEnableCopy = srcf.IsEnableCopy
              .IsEnableFaxSend = srcf.IsEnableFaxSend
              .IsEnableBox = srcf.IsEnableBox
              .IsEnableScanToUsb = srcf.IsEnableScanToUsb
              .EnableAddressManualInput = srcf.EnableAddressManualInput
              .IsEnableAuthDevice = srcf.IsEnableAuthDevice
              .IsEnableMobilePrint = srcf.IsEnableMobilePrint
              .IsEnableUsbRead = srcf.IsEnableUsbRead
              .IsEnableWebBrowser = srcf.IsEnableWebBrowser
              .IsEnableFileUpload = srcf.IsEnableFileUpload
              .IsEnableFileDownload = srcf.IsEnableFileDownload
            End With
            ' The string fields win over the booleans copied above: exactly "Off" gives False and
            ' any other value gives True. For example, IsEnablePrint True with EnablePrint2 "Off"
            ' ends as False.
            Dim src = source.AuthMode.ServerSetting.FunctionLimit
            If src.EnablePrint2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If src.EnablePrintSend2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If
            If src.EnableCopy2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If src.EnableScan2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
            End If
            If src.EnableFaxSend2 = "Off" Then
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
            Else
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
            End If
          End With
        End With
#End Region
#End Region

#Region "TrackMode-"
        With dest.TrackMode
          ' The type is copied first and then resolved only when it is UserSelect.
          .TrackType = source.TrackMode.TrackType

          'ユーザ選択の場合は、環境に準じる
          If .TrackType = "UserSelect" Then
            ' IsNeedTrack comes from the app option in CConvertDevice.DataDatatoV612. True yields
            ' OnWithUserAuthentication and False yields None, so UserSelect never reaches the
            ' destination.
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If

        End With
#End Region

#Region "PublicUserSetting"
        ' Public user values, including the password, are copied unchanged.
        With dest.PublicUserSetting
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

          ' Print limits are copied per counter; TotalPrint carries no IsPrint flag, unlike the
          ' black-and-white and color counters.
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

          'UnityV4(Admin)カラー送信
          With .ColorSend
            ' Only IsSend is carried over for color sending.
            .IsSend = source.PublicUserSetting.ColorSend.IsSend
          End With

          '機能制限
          With .FunctionLimit
            ' Unlike the server function limit above, these fields are copied directly, with no
            ' mapping from "Off" strings.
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
#End Region
      End With

      ' The returned reference is the same object left in dest.
      Return dest

    End Function

    ''' <summary>
    ''' Always returns a new domain entry object, and only Index, Entry and the domain name are
    ''' carried over from the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      '値を設定したインスタンスを用意
      Dim HardInfo As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      With HardInfo
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return HardInfo
    End Function

  End Class
End Namespace
