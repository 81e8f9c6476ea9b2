' Converts a V63 authentication setting into a V422 one, section by section: common mode, auth
' mode with its server setting and function limits, track mode, and the public user setting. Most
' fields are copied as they are, but the combined auth types are narrowed, a "UserSelect" track
' type is resolved from a caller flag, and the five print, print-send, copy, scan and fax-send
' enable flags are rebuilt from the source's string-valued limits. For the public user, colour and
' black-and-white print permission and colour send are then recomputed from those strings,
' overriding the copied values. ConvertList converts one Active Directory domain entry for the
' server setting's list.
Namespace V63toV422.UserAuth
   Public Class CAuthSetting
#Region "Convert Single Item"
      ''' <summary>
      ''' Fills dest, creating it only when Nothing, and returns it; since dest is ByRef, a variable
      ''' passed by the caller also receives the new object. Only dest and the domain list are
      ''' created here, so the other nested objects of dest must already exist, and every nested
      ''' source object read below must be non-null.
      ''' </summary>
      Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV422.Device.UserAuth.CAuthSetting

         If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.CAuthSetting
         With dest

            With .CommonMode
               .LimitAction = source.CommonMode.LimitAction
               .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
               .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
               ' Example: AuthType "DeviceAndServer" takes the source's DefaultAuthType, so a
               ' DefaultAuthType of "Device" gives "Device"; "DeviceAndExtServer" always gives
               ' "Device"; any other type is copied unchanged.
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
                  ' The list is replaced with a new one on every call, so converting into an
                  ' existing dest drops its earlier entries rather than appending to them; entries
                  ' keep source order.
                  .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                  For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                     .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                  Next

                  With .FunctionLimit
                     ' The print, scan, print-send, copy and fax-send flags copied here are
                     ' overwritten just below from the string fields, so only Box, ScanToUsb,
                     ' AddressManualInput, AuthDevice, MobilePrint, UsbRead and WebBrowser keep
                     ' these copied values.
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

                     ' The inner With refers to the source, so dest is written through its full
                     ' path. Only the exact string "Off" disables a function; any other value,
                     ' including "BlackOnly" or Nothing, enables it.
                     With source.AuthMode.ServerSetting.FunctionLimit   'Add column for version 6.9 2014/04/10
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
               .TrackType = source.TrackMode.TrackType
               ' A "UserSelect" track type is not passed on: with IsNeedTrack true it becomes
               ' "OnWithUserAuthentication", otherwise "None"; every other track type stays as
               ' copied.
               If .TrackType = "UserSelect" Then
                  If IsNeedTrack Then
                     .TrackType = "OnWithUserAuthentication"
                  Else
                     .TrackType = "None"
                  End If
               End If
            End With

            ' The IsPrint and IsSend values copied in this block for BwPrint, ColorPrint and
            ' ColorSend are replaced by the derivation at the end of the block.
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
                  ' As in the server setting, the first five flags copied here are overwritten
                  ' below from the string fields; only the last seven keep the copied values.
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

                  With source.PublicUserSetting.FunctionLimit   'Add column for version 6.9 2014/04/10
                     ' Same rule as for the server setting: "Off" gives False, every other value
                     ' gives True.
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
                     ' "All" takes priority over "BlackOnly" across print, print-send and copy.
                     ' Print2 "BlackOnly" with Copy2 "All" gives colour and black-and-white both
                     ' True; "BlackOnly" with no "All" gives colour False and black True; neither
                     ' value anywhere gives both False.
                     If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                     ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                     Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                     End If
                     ' Colour send is False only when scan and fax send are both "Off"; Scan2
                     ' "BlackOnly" with FaxSend2 "Off" gives True. The track setting conversion in
                     ' CTrack uses a different rule and enables colour send only for "All".
                     If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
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

      ''' <summary>
      ''' Convert ActiveDirectoryDomainInfoList from V6.9 to V4.2.2(Category 7)
      ''' </summary>
      Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
         ' Builds a new V422 entry from the source's index, entry and domain; source must be
         ' non-null.
         ConvertList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
         With ConvertList
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
         End With


      End Function


#End Region
   End Class
End Namespace
