' Converts V66s user authentication settings into the V72 object, copying the common, auth-mode,
' server, function-limit, track and public-user sections field by field. ConvertItem fills the
' destination or creates it when Nothing is passed. ConvertList turns one Active Directory domain
' entry into its V72 form and is called once per element of the server domain list. Three places
' change values instead of copying them: an auth type of "DeviceAndServer" becomes the source's
' default auth type, a track type of "UserSelect" is resolved by IsNeedTrack, and five server
' function-limit flags are decided by the source's string "…2" fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66stoV72.Common

Namespace V66stoV72.UserAuth
  ''' <summary>
  ''' CAuthSettingクラスのコンバートを行うクラスです。
  ''' </summary>
  Public Class CAuthSetting
#Region " Fields "
#End Region

#Region " Constructors and Destructor "
#End Region

#Region " Properties "
#End Region

#Region " Methods "

    'メソッド
    Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting

      ' Used only as the loop counter for the Active Directory domain list.
      Dim index As Integer = 0
      'パラメーター
      If (dest Is Nothing) Then
        dest = New DataObjectV72.Device.UserAuth.CAuthSetting
      End If

      With dest

        'CommonMode
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        'AuthMode
        With .AuthMode
          '20151209_変換処理漏れ修正 ここから
          'データバージョン6.3互換、V7では「DeviceAndServer」は廃止。
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            ' The source's DefaultAuthType replaces "DeviceAndServer"; any other auth type is
            ' copied unchanged.
            .AuthType = source.AuthMode.DefaultAuthType
          Else
            .AuthType = source.AuthMode.AuthType
          End If

          '20151209_変換処理漏れ修正 ここまで
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          'ServerSetting
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            ' The domain list is always replaced with a new one, so earlier destination entries
            ' are dropped; the source list must not be Nothing.
            .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
              ' Entries are appended in source order and each is a new V72 object built by
              ' ConvertList.
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
            Next

            'FunctionLimit
            With .FunctionLimit
              ' The Boolean values copied here for print, scan, print-send, copy and fax-send are
              ' overwritten by the Select blocks below, which always assign, so the final values
              ' of those five flags come only from the string fields.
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

              'v6.0でEnablePrint2等が追加されたため、是非設定を、EnablePrint2のOff/Onで行う
              Select Case source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                Case "Off"
                  ' Only the exact string "Off" disables; any other string, including Nothing,
                  ' enables. For example, EnablePrint2 = "On" gives IsEnablePrint = True, whatever
                  ' the source IsEnablePrint held.
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                Case Else
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
              End Select
              ' The same "Off" rule sets IsEnablePrintSend from EnablePrintSend2.
              Select Case source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                Case "Off"
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                Case Else
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
              End Select
              ' The same "Off" rule sets IsEnableCopy from EnableCopy2.
              Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                Case "Off"
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                Case Else
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
              End Select
              ' The same "Off" rule sets IsEnableScan from EnableScan2.
              Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                Case "Off"
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                Case Else
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
              End Select
              ' The same "Off" rule sets IsEnableFaxSend from EnableFaxSend2.
              Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                Case "Off"
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                Case Else
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
              End Select

            End With
          End With
        End With

        'TrackMode
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
          ' "UserSelect" is copied first and then rewritten: IsNeedTrack True gives
          ' "OnWithUserAuthentication", False gives "None". Every other track type stays as
          ' copied.
          If .TrackType = "UserSelect" Then
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With

        'PublicUserSetting
        With .PublicUserSetting
          ' Public user fields, including Password and the print limits, are copied as is with no
          ' mapping.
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

          'Total
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With

          'Bw
          With .BwPrint
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With

          'Color
          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With

          'ColorSend=ColorPrint
          .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

          'Limit Permisson
          With .FunctionLimit
            ' Unlike the server function limit above, the public user's Enable fields are copied
            ' directly, with no "Off" string rule applied.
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

    ''' <summary>
    ''' Converts a single domain entry, not a list, returning a new V72 object that carries the same
    ''' Index, Entry and domain name.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
      Return New CActiveDirectoryDomainInfo With {.Index = source.Index, _
                                                  .Entry = source.Entry, _
                                                  .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
    End Function

#End Region
  End Class

End Namespace
