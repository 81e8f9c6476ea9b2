' Converts the user authentication settings from V63 to V345. ConvertItem fills dest, creating it
' when it is Nothing, one section at a time: common mode, auth mode with its server settings and
' domain list, track mode, and the public user. Most fields are copied directly, but some V63
' values are remapped. Combined auth types become a single type, a user-selected track type is
' settled by IsNeedTrack, and the string function modes replace the copied booleans and decide the
' public user's print and send permission. Domain entries go through ConvertList one at a time.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V63toV345.UserAuth
  ''' <summary>
  ''' Converts the authentication settings. Several V63 values have no V345 counterpart and are
  ''' folded into an older value.
  ''' </summary>
  Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack matters only when the V63 track type is "UserSelect". dest may be Nothing or an
    ''' existing object to fill, and it is returned either way.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
      Dim i As Integer = 0
      If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
      With dest
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With
        With .AuthMode
          ' Combined device and server authentication collapses to the V63 default type. For
          ' example, AuthType "DeviceAndServer" with DefaultAuthType "Device" gives "Device".
          ' "DeviceAndExtServer" always becomes "Device", and any other value, including Nothing,
          ' passes through unchanged.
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
            ' A new list replaces any existing one, so the domain entries are exactly the V63
            ' entries, in V63 order.
            .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
            Next
            With .FunctionLimit
              .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
              .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
              .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
              .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
              .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
              .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
              .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
              ' The V63 string modes override the booleans copied just above for print, print
              ' send, copy, scan and fax send. Only "Off" disables a function, and any other
              ' value, including Nothing, gives True. Box, scan to USB and manual address input
              ' keep their copied booleans.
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
        End With
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
          ' The check reads the value just copied into dest, so only "UserSelect" is rewritten.
          ' With IsNeedTrack True it becomes "OnWithUserAuthentication", otherwise "None", and
          ' every other track type is kept.
          If .TrackType = "UserSelect" Then
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With
        With .PublicUserSetting
          ' The identity, password and track assignment are copied as stored, and the password is
          ' not transformed.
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
          ' Print limits and their on flags pass through unchanged.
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
          ' This value is overwritten below from the V63 scan and fax send modes.
          .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
          With .FunctionLimit
            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            ' These five flags follow the same "Off"-only rule as the server function limits
            ' above, so a public user with EnablePrint2 set to "BlackOnly" still gets
            ' IsEnablePrint True.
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
              ' Color and black-and-white print permission are derived from the print, print send
              ' and copy modes, and the IsPrint values copied above are discarded. Any "All"
              ' allows both, otherwise any "BlackOnly" allows black-and-white only. For example,
              ' all three set to "Off" gives both False.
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
              ' Send permission is on unless scan and fax send are both exactly "Off". A Nothing
              ' mode compares as not "Off", so scan "Off" with fax send Nothing gives True.
              If (.EnableScan2 <> "Off") OrElse (.EnableFaxSend2 <> "Off") Then
                dest.PublicUserSetting.ColorSend.IsSend = True
              Else
                dest.PublicUserSetting.ColorSend.IsSend = False
              End If
            End With
          End With
        End With
      End With
      Return dest
    End Function
    ''' <summary>
    ''' Copies one domain entry. Index and Entry keep their V63 values.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' A new object is made on each call, so the V345 domain list shares no entries with the V63
      ' list.
      Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return dest
    End Function
  End Class
End Namespace
