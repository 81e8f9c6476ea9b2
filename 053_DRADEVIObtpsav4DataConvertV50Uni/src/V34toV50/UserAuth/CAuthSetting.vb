' Converts V34 user authentication settings into the V50 model. ConvertItem walks the common mode,
' authentication mode, server settings, track mode and public user settings in turn. It turns
' string flags into Booleans through CCommon.ChengeBoolean and derives the "All", "BlackOnly" or
' "Off" permission strings. The server settings are rebuilt as a list of 20 entries: the
' ConvertList overloads supply the primary server and any Active Directory domains, and
' placeholders fill the rest. The Imports lets SetEditFlag name CEnumDefine without qualification.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V34toV50.UserAuth

 Public Class CAuthSetting

  ''' <summary>
  ''' dest is ByRef, so when it is Nothing a new object is created and also handed back to the
  ''' caller. The nested source parts are read without checks. The nested parts of dest are filled
  ''' in place rather than created here.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting _
   , ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting _
   ) As DataObjectV50.Device.UserAuth.CAuthSetting

   Dim AuthType As String
   Dim l_CountIndex As Integer
   Dim startIndex As Integer
   Dim tmp_CAuthenticationServerInfo As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

   If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CAuthSetting
   With dest

    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

    With .CommonMode
     .LimitAction = source.CommonMode.LimitAction
     .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
     .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
    End With

    With .AuthMode

     ' The authentication type is kept in a local for the Server test that decides whether real
     ' server entries are added.
     AuthType = source.AuthMode.AuthType
     .AuthType = source.AuthMode.AuthType
     .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
     .AssignedAuthUser = source.AuthMode.AssignedAuthUser
     .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
     .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

     With .ServerSetting

      With .FunctionLimit
       .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
       .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
       .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
       .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
       .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
       .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
       ' Unlike the flags above, these two come from the source's Is properties and are copied
       ' without string conversion.
       .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
       .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

       ' The server-level permission strings come from the source's Is properties, not from the
       ' string flags above. They have only two states: True gives "All" and anything else gives
       ' "Off". There is no "BlackOnly" at this level.
       If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
        .EnableCopy2 = "All"
       Else
        .EnableCopy2 = "Off"
       End If

       If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
        .EnableScan2 = "All"
       Else
        .EnableScan2 = "Off"
       End If

       If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
        .EnablePrintSend2 = "All"
       Else
        .EnablePrintSend2 = "Off"
       End If

       If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
        .EnableFaxSend2 = "All"
       Else
        .EnableFaxSend2 = "Off"
       End If

       If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
        .EnablePrint2 = "All"
       Else
        .EnablePrint2 = "Off"
       End If

      End With

      .ServerType = source.AuthMode.ServerSetting.ServerType
      .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
      .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
      .NdsTree = source.AuthMode.ServerSetting.NdsTree
      .NdsContext = source.AuthMode.ServerSetting.NdsContext
      .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
      .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

      ' Active Directory Domain Info List
      .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
      ' Every source domain is copied into a new V50 domain info. The source list must exist,
      ' because its Count is read directly.
      For l_CountIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
       .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(l_CountIndex), Nothing))
      Next
      'AuthenticationServerInfoList
      startIndex = 1
      .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList

      ' Real entries are added only for the Server authentication type. For any other type, or for
      ' an unlisted server type, the whole list becomes placeholders 1 to 20.
      If AuthType = "Server" Then
       Select Case source.AuthMode.ServerSetting.ServerType
        Case "ActiveDirectory"
         ' For Active Directory, the primary entry takes slot 1 and up to 19 domains follow, each
         ' one moving startIndex on. Example: 3 domains give entry 1 plus 3, startIndex 5 and
         ' placeholders 5 to 20, 20 entries in all. With 25 domains only the first 19 are kept,
         ' startIndex ends at 21 and no placeholders are added.
         .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

         .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
         startIndex = 2
         For l_CountIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
          If l_CountIndex < 19 Then
           .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(l_CountIndex)))
           startIndex = startIndex + 1
          End If
         Next
        ' Nds and Ntlm add a single primary entry in slot 1, and DefaultServer points to it by
        ' number. The Active Directory case stores the default domain name instead.
        Case "Nds"
         .DefaultServer = "1"
         .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
         startIndex = 2
        Case "Ntlm"
         .DefaultServer = "1"
         .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
         startIndex = 2
       End Select
      End If

      ' The list is padded with empty entries numbered startIndex to 20. For Nds, startIndex is 2,
      ' so entries "2" to "20" are added, 20 entries in all. When startIndex is already 21 or
      ' more, nothing is added.
      If startIndex <= 20 Then
       For l_CountIndex = startIndex To 20
        ' Each placeholder is a new entry with only its Index set, as a string.
        tmp_CAuthenticationServerInfo = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        tmp_CAuthenticationServerInfo.Index = l_CountIndex.ToString
        .AuthenticationServerInfoList.Add(tmp_CAuthenticationServerInfo)
       Next
      End If

     End With

    End With

    With .TrackMode
     .TrackType = source.TrackMode.TrackType
    End With

    ' The public user's identity fields, including the password, are copied unchanged.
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

     With .FunctionLimit
      .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
      .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
      .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
      .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
      .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
      .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
      .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
      .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

      ' When printing is enabled, colour printing gives "All"; otherwise black-and-white printing
      ' gives "BlackOnly". These tests read the source's IsPrint properties, not the Print strings
      ' converted further down. If both are False, EnablePrint2 is not assigned and keeps whatever
      ' dest already held. Example: IsEnablePrint True, ColorPrint.IsPrint False and
      ' BwPrint.IsPrint True give "BlackOnly".
      If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
       If source.PublicUserSetting.ColorPrint.IsPrint = True Then
        .EnablePrint2 = "All"
       ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
        .EnablePrint2 = "BlackOnly"
       End If
      Else
       .EnablePrint2 = "Off"
      End If

      ' Print-send follows the same three-way rule as printing, including the unassigned case.
      If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
       If source.PublicUserSetting.ColorPrint.IsPrint = True Then
        .EnablePrintSend2 = "All"
       ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
        .EnablePrintSend2 = "BlackOnly"
       End If
      Else
       .EnablePrintSend2 = "Off"
      End If

      ' Scanning depends on ColorSend.IsSend and has no unassigned case: enabled without colour
      ' sending gives "BlackOnly".
      If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
       If source.PublicUserSetting.ColorSend.IsSend = True Then
        .EnableScan2 = "All"
       Else
        .EnableScan2 = "BlackOnly"
       End If
      Else
       .EnableScan2 = "Off"
      End If

      ' Copy uses the same colour and black-and-white print tests as printing.
      If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
       If source.PublicUserSetting.ColorPrint.IsPrint = True Then
        .EnableCopy2 = "All"
       ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
        .EnableCopy2 = "BlackOnly"
       End If
      Else
       .EnableCopy2 = "Off"
      End If

      ' Fax sending follows the scanning rule, based on ColorSend.IsSend.
      If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
       If source.PublicUserSetting.ColorSend.IsSend = True Then
        .EnableFaxSend2 = "All"
       Else
        .EnableFaxSend2 = "BlackOnly"
       End If
      Else
       .EnableFaxSend2 = "Off"
      End If

     End With

     ' The limit switches arrive as strings and go through ChengeBoolean, while the limit values
     ' are copied as they are.
     With .TotalPrint
      .Limit = source.PublicUserSetting.TotalPrint.Limit
      .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
     End With

     With .BwPrint
      .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
      .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
      .Limit = source.PublicUserSetting.BwPrint.Limit
     End With

     With .ColorPrint
      .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
      .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
      .Limit = source.PublicUserSetting.ColorPrint.Limit
     End With

     With .ColorSend
      .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
     End With

    End With

   End With

   Return dest

  End Function

  ''' <summary>
  ''' Copies one Active Directory domain entry field by field. Like ConvertItem, it creates dest
  ''' when Nothing and, because dest is ByRef, returns the new object to the caller too.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

   If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
   With dest
    .Index = source.Index
    .Entry = source.Entry
    .ActiveDirectoryDomain = source.ActiveDirectoryDomain

   End With

   Return dest

  End Function

  ''' <summary>
  ''' Builds the primary server entry from the server settings. Each known type gets Index "1" and
  ''' IsEntryInfo True, and the server name comes from the domain, the NDS tree or the NTLM domain.
  ''' For any other type, the new entry is returned with nothing set.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

   Dim authenticationServerInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

   Select Case source.ServerType
    Case "ActiveDirectory"
     With authenticationServerInfo
      .Index = "1"
      .IsEntryInfo = True
      .ServerName = source.ActiveDirectoryDomain
      .ServerType = "ActiveDirectory"
      .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
      SetEditFlag(.EditFlag)

     End With

    Case "Nds"
     With authenticationServerInfo
      .Index = "1"
      .IsEntryInfo = True
      .ServerType = "Nds"
      .ServerName = source.NdsTree
      .NdsInfo.NdsTree = source.NdsTree
      .NdsInfo.NdsContext = source.NdsContext
      SetEditFlag(.EditFlag)

     End With

    Case "Ntlm"
     With authenticationServerInfo
      .Index = "1"
      .IsEntryInfo = True
      .ServerType = "Ntlm"
      .ServerName = source.NtlmDomain
      .NtlmInfo.NtlmDomain = source.NtlmDomain
      SetEditFlag(.EditFlag)
     End With
   End Select

   Return authenticationServerInfo

  End Function

  ''' <summary>
  ''' Turns one Active Directory domain into a server list entry that keeps the source's Index
  ''' string, so its slot number comes from the source and not from startIndex. An empty Entry
  ''' string gives IsEntryInfo False.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

   Dim authenticationServerInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

   With authenticationServerInfo
    .Index = source.Index
    .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
    .ServerType = "ActiveDirectory"
    .ServerName = source.ActiveDirectoryDomain
    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
    SetEditFlag(.EditFlag)
   End With

   Return authenticationServerInfo

  End Function
  Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)

   Select Case enmEditFlag

    Case CEnumDefine.EEditFlag.Modified
     enmEditFlag = CEnumDefine.EEditFlag.Modified

   End Select

  End Sub

 End Class

End Namespace
