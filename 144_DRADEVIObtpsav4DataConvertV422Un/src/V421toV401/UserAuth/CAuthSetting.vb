' Copies V421 user authentication settings into the V401 shape. ConvertItem walks the common mode,
' then the authentication mode with its server setting and function limits. It then copies the
' track mode and the public user's profile, function limits and print counters. Each value is
' written into sub-objects that already exist on the destination. ConvertList rebuilds one Active
' Directory domain entry and is called once per entry while the server setting is copied. The only
' value altered on the way is the server type, where NdsOverTcpIp is narrowed to Nds.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV401.UserAuth
Public Class CAuthSetting

  Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting) As DataObjectV401.Device.UserAuth.CAuthSetting
    Dim Index As Integer = 0

    ' A Nothing destination is replaced by a new object through the ByRef parameter. The nested
    ' objects, such as CommonMode, AuthMode and PublicUserSetting, are then filled in place, so
    ' they must already exist on dest.
    If dest Is Nothing Then
      dest = New DataObjectV401.Device.UserAuth.CAuthSetting()
    End If

    With dest

      With .CommonMode

        .LimitAction = source.CommonMode.LimitAction
        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

      End With

      With .AuthMode

        .AuthType = source.AuthMode.AuthType
        .IsListOn = source.AuthMode.IsListOn
        .AssignedAuthUser = source.AuthMode.AssignedAuthUser
        .IsPublicUser = source.AuthMode.IsPublicUser
        .IsBoxAdmin = source.AuthMode.IsBoxAdmin

        With .ServerSetting
          'NdsOverTcpIp is taken over as Nds
          If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
            .ServerType = "Nds"
          Else
            .ServerType = source.AuthMode.ServerSetting.ServerType
          End If


          .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
          .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
          .NdsTree = source.AuthMode.ServerSetting.NdsTree
          .NdsContext = source.AuthMode.ServerSetting.NdsContext
          .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
          'cast from V421 to V401
          .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

          'cast from V421 to V401
          .ActiveDirectoryDomainInfoList = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
          ' The domain list is replaced before the loop, so entries already on a reused dest are
          ' dropped rather than merged, and an empty source list leaves the result empty.
          For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            ' ConvertList rebuilds each entry in source order, so the result shares no entry
            ' objects with the V421 list.
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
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
          End With

        End With

      End With

      With .TrackMode
        .TrackType = source.TrackMode.TrackType
      End With


      With .PublicUserSetting

        .AuthNo = source.PublicUserSetting.AuthNo
        .UserType = source.PublicUserSetting.UserType
        .Address = source.PublicUserSetting.Address
        .UserName = source.PublicUserSetting.UserName
        ' The public user's password and its overwrite flag are copied unchanged.
        .OverWritePassword = source.PublicUserSetting.OverWritePassword
        .Password = source.PublicUserSetting.Password
        .TargetTrackType = source.PublicUserSetting.TargetTrackType
        .TrackID = source.PublicUserSetting.TrackID
        .TrackName = source.PublicUserSetting.TrackName
        .IconID = source.PublicUserSetting.IconID


        With .FunctionLimit
          .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
          .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
          .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
        End With

        ' Counter limits are copied as plain values, and black-and-white and color print also keep
        ' their IsPrint permission alongside the limit.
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


      End With

    End With

    Return dest

  End Function

  ''' <summary>
  ''' Creates a new V401 entry holding the source's Index, Entry and domain name; Index is copied
  ''' from the source, not recomputed from the entry's position in the list.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Dim tempObj As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    tempObj = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
    With tempObj
      .Index = source.Index
      .Entry = source.Entry
      .ActiveDirectoryDomain = source.ActiveDirectoryDomain
    End With
    Return tempObj
  End Function

End Class
End Namespace
