' Converts the V53 user-authentication setting into the V32 one. ConvertItem copies the common
' mode, the auth mode with its server setting, the track mode and the public user setting. Along
' the way it rewrites three values: the auth types "DeviceAndServer" and "DeviceAndExtServer", the
' server type "NdsOverTcpIp" and the track type "UserSelect". The string fields ending in 2 take
' precedence over the matching V53 booleans, and for the public user they also decide the print
' and colour-send permissions. ConvertList converts one Active Directory domain entry and is
' called once per entry while the domain list is rebuilt.
Namespace V53toV32.UserAuth
  Public Class CAuthSetting

#Region "Convert From Source"

    ''' <summary>
    ''' dest is ByRef, so Nothing is replaced by a new object that the caller's variable also
    ''' receives. Sub-objects such as CommonMode and AuthMode are filled in place and are not
    ''' created here. IsNeedTrack matters only when the source track type is "UserSelect".
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v3.DataObjectV32.Device.UserAuth.CAuthSetting
      Dim i As Integer = 0

      If dest Is Nothing Then
        dest = New v3.DataObjectV32.Device.UserAuth.CAuthSetting()
      End If

      With dest

        ' CommonMode
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With
        ' AuthMode
        With .AuthMode
          ' "DeviceAndServer" becomes the source's DefaultAuthType and "DeviceAndExtServer"
          ' becomes "Device". Any other value, Nothing included, is copied unchanged.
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
          ' ServerInfo
          With .ServerSetting
            ' Only "NdsOverTcpIp" is renamed, to "Nds". Every other server type passes through.
            If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
              .ServerType = "Nds"
            Else
              .ServerType = source.AuthMode.ServerSetting.ServerType
            End If
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            ' ADList
            .ActiveDirectoryDomainInfoList = New v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            ' The domain list is replaced by a new one on each call, so entries already on dest
            ' are dropped. One converted entry is added per source index, in source order.
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
            Next

            ' FunctionLimit
            With .FunctionLimit
              ' Five of these copies are overwritten by the block below from the string fields:
              ' print, scan, print send, copy and fax send. Only IsEnableBox and IsEnableScanToUsb
              ' keep the copied booleans, so swapping the two blocks would change the result.
              .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
              .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
              .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
              .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
              .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
              .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb


              With source.AuthMode.ServerSetting.FunctionLimit
                ' A flag becomes False only when its string equals "Off". Any other value, such as
                ' "All", "BlackOnly" or Nothing, gives True. For example, EnableCopy2 =
                ' "BlackOnly" sets IsEnableCopy to True even when the V53 boolean was False.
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

        ' TrackMode
        With .TrackMode
          ' The test reads the value just copied into dest. "UserSelect" becomes
          ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is False. Other
          ' track types stay as copied.
          .TrackType = source.TrackMode.TrackType
          If .TrackType = "UserSelect" Then
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With

        ' PublicUserSetting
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

          ' TotalPrint
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With
          ' BwPrint
          With .BwPrint
            ' IsPrint here, ColorPrint.IsPrint and ColorSend.IsSend are all overwritten further
            ' down from the string fields, so their source values do not reach the result. Limit
            ' and IsLimitOn are kept as copied.
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With
          ' ColorPrint
          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With
          ' ColorSend
          With .ColorSend
            .IsSend = source.PublicUserSetting.ColorSend.IsSend
          End With
          ' FunctionLimit
          With .FunctionLimit
            ' As in the server setting, the five booleans with a string counterpart are replaced
            ' below. Box and scan-to-USB keep these copies.
            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

            With source.PublicUserSetting.FunctionLimit
              If .EnablePrint2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
              Else
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
              End If
              If .EnablePrintSend2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
              Else
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
              End If
              If .EnableCopy2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
              Else
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
              End If
              If .EnableScan2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
              Else
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
              End If
              If .EnableFaxSend2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
              Else
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
              End If

              ' Print permission follows print, print send and copy together. Any "All" enables
              ' colour and black-and-white. Otherwise any "BlackOnly" enables black-and-white
              ' only, and otherwise both are off. For example, EnablePrint2 = "BlackOnly" with
              ' EnableCopy2 = "All" gives both True, because the "All" test runs first.
              If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                dest.PublicUserSetting.ColorPrint.IsPrint = True
                dest.PublicUserSetting.BwPrint.IsPrint = True
              ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" _
                      OrElse .EnableCopy2 = "BlackOnly" Then
                dest.PublicUserSetting.ColorPrint.IsPrint = False
                dest.PublicUserSetting.BwPrint.IsPrint = True
              Else
                dest.PublicUserSetting.ColorPrint.IsPrint = False
                dest.PublicUserSetting.BwPrint.IsPrint = False
              End If

              ' Colour send stays on unless both scan and fax send are "Off". So EnableScan2 =
              ' "Off" with EnableFaxSend2 = "All" still gives IsSend True.
              If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                dest.PublicUserSetting.ColorSend.IsSend = False
              Else
                dest.PublicUserSetting.ColorSend.IsSend = True
              End If

            End With

          End With

        End With
      End With
      Return dest
    End Function

#End Region

#Region "Create List"

    ''' <summary>
    ''' Returns a new V32 entry holding Index, Entry and the domain name, copied unchanged.
    ''' </summary>
    Public Overloads Shared Function ConvertList(source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim dest As New v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

      With dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return dest
    End Function

#End Region

  End Class

End Namespace
