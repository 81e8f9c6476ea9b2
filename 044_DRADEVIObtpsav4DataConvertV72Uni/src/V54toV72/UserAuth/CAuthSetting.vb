' Converts the V54 user-authentication settings into the V72 form. ConvertItem copies the
' common-mode, auth-mode, server, track-mode and public-user settings into a V72 object. It uses
' ConvertList to turn each Active Directory domain entry into a new V72 entry. Three kinds of
' value are not copied straight: a "DeviceAndServer" auth type is replaced by the default auth
' type, a "UserSelect" track type is resolved through the IsNeedTrack argument, and five server
' function limits are set from their V54 string fields.
Imports V54DeviceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports V54DeviceUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Imports V72DeviceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports V72DeviceUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V54toV72.UserAuth
  Public Class CAuthSetting

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   Convert AuthSetting object.
    ''' </summary>
    ''' <param name="source">
    '''   Source object.
    ''' </param>
    ''' <param name="dest">
    '''   Convert data.
    ''' </param>
    ''' <returns>
    '''   Convert data.
    ''' </returns>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As V54DeviceUserAuth.CAuthSetting, _
                                       ByRef dest As V72DeviceUserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) _
                    As V72DeviceUserAuth.CAuthSetting

      Dim loopCount As Integer = 0

      ' A new V72 setting is created only when dest is Nothing; an existing one keeps whatever
      ' fields this method does not set.
      If dest Is Nothing Then
        dest = New V72DeviceUserAuth.CAuthSetting
      End If

      ' source and its nested objects are read without Nothing checks, and the matching V72 nested
      ' objects must already exist on dest. These include CommonMode, AuthMode with its
      ' ServerSetting, FunctionLimit and domain list, TrackMode, and PublicUserSetting with its
      ' print, send and limit parts.
      With dest
        ' Common Mode
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        'AuthMode Item
        With .AuthMode
          ' V72 gets a single auth type: for a combined device-and-server source the V54
          ' DefaultAuthType value is taken instead, and any other AuthType is copied as it is.
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            .AuthType = source.AuthMode.DefaultAuthType
          Else
            .AuthType = source.AuthMode.AuthType
          End If
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          'ServerSetting Item
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The V72 domain list is always replaced by a new list, so entries already on dest are
            ' dropped; source entries are converted in order through ConvertList, and an empty
            ' source list leaves the new list empty.
            .ActiveDirectoryDomainInfoList = New V72DeviceUserAuthParameter.CActiveDirectoryDomainInfoList

            For loopCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(loopCount)))
            Next

            'FunctionLimit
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
              ' These string fields override the five booleans copied just above: exactly "Off"
              ' gives False and any other value gives True. For example, EnableCopy2 "Off" turns
              ' IsEnableCopy off even when the V54 IsEnableCopy was True. The writes go through
              ' dest because inside this With block the leading dot refers to the source.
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

        'TrackMode Item
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
          ' TrackType is copied first, then a "UserSelect" value is resolved: IsNeedTrack True
          ' gives "OnWithUserAuthentication" and False gives "None"; every other track type passes
          ' through unchanged.
          If .TrackType = "UserSelect" Then
            If IsNeedTrack = True Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With

        ' PublicUserSetting Item
        With .PublicUserSetting
          ' Public-user fields, including Password and the track identifiers, are copied
          ' unchanged.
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

          'TotalPrint Item
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With

          'BwPrint Item
          With .BwPrint
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With

          'ColorPrint Item
          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With

          'ColorSend Item
          .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

          'FunctionLimit
          With .FunctionLimit
            ' Unlike the server FunctionLimit, the public-user limits get no "Off" mapping; each
            ' Enable member is assigned directly from its V54 counterpart.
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
          End With
        End With
      End With
      ' The returned object is the one dest now refers to, so callers may use either.
      Return dest

    End Function

    ''' <summary>
    ''' Builds a new V72 domain entry from one V54 entry by copying Index, Entry and the domain
    ''' name; the source is only read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V54DeviceUserAuthParameter.CActiveDirectoryDomainInfo) _
                                As V72DeviceUserAuthParameter.CActiveDirectoryDomainInfo

      Dim returnValue As New V72DeviceUserAuthParameter.CActiveDirectoryDomainInfo
      With returnValue
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return returnValue
    End Function

  End Class
End Namespace
