' Converts a V3.2 user-authentication settings object into its V4.1 counterpart by copying each
' section field by field. The copying is done by ConvertItem, which calls the ConvertList
' overloads to turn each domain entry and the single server setting into V4.1 list items. The
' per-server conversions pass through SetEditFlag, so a freshly created item marked Appended is
' recorded as Modified. The source object is only read; the V4.1 object is filled in place and
' returned.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V32toV41.UserAuth
  ''' <summary>
  ''' ÉÜÅ[ÉUÅ[ êßå¿ê›íË
  ''' </summary>
  Public Class CAuthSetting

#Region "É^ÉXÉNÇÃéÊìæ"
    ''' <param name="source">ï]âøëŒè€</param>
    ''' <param name="dest">ê›íËçœÉIÉuÉWÉFÉNÉg</param>
    ''' <returns>ÉÜÅ[ÉUÅ[ êßå¿ê›íË</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting
      ' Fills dest from source and returns the same reference. Because dest is ByRef, a caller
      ' passing Nothing gets the newly created object back in its own variable as well as in the
      ' return value.
      Dim objV41 As DataObjectV41.Device.UserAuth.CAuthSetting
      Dim intCount As Integer = 0
      ' Existing dest contents are kept unless overwritten below; the two list properties are
      ' always replaced with new lists, so nothing is appended to old entries.
      If (dest Is Nothing) Then
        dest = New DataObjectV41.Device.UserAuth.CAuthSetting
      End If

      Dim CompareAuth As String
      Dim ListCnt As Integer
      Dim objAuthSVInfo As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With dest
        ' The edit flag is mapped through the shared GetEditFlag helper rather than copied, since
        ' the V3.2 and V4.1 flag types differ.
        .EditFlag = DataConvertV41.UnityToUnity.V32toV41.Common.CCommon.GetEditFlag(source.EditFlag)

        'ç≈èâÇÃóÒãìåÆÉuÉçÉbÉN
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          ' Most V3.2 on/off values go through ChengeBoolean to become the V4.1 Is* properties;
          ' LimitAction and the string fields are assigned unchanged.
          .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
          .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
        End With

        'ê–
        With .AuthMode
          ' The auth type is kept in CompareAuth so the server list below can be built only when
          ' authentication is server based.
          CompareAuth = source.AuthMode.AuthType
          .AuthType = source.AuthMode.AuthType
          .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
          .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)


          With .ServerSetting
            '  ïKÇ∏ìoò^Ç≥ÇπÇÈ
            With .FunctionLimit
              .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
              .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
              .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
              .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
              .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
              .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
              ' Unlike the other function limits, the scan-to-USB flag is copied directly without
              ' ChengeBoolean, both here and in the public-user section.
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            End With

            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext

            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' Every V3.2 domain entry is copied here with no cap on the count; the capped copy
            ' into the server list comes later.
            .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount), Nothing))
            Next

            'server setting
            ListCnt = 1
            ' The server list always ends with exactly 20 entries. Real entries come first and
            ' blank padding entries fill the rest, with ListCnt tracking the next index to use.
            .AuthenticationServerInfoList = New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfoList

            ' For any other auth type, or an unmatched ServerType, ListCnt stays 1 and the list
            ' becomes 20 blank entries indexed 1 to 20.
            If CompareAuth = "Server" Then
              Select Case source.AuthMode.ServerSetting.ServerType
                Case "ActiveDirectory"
                  ' For Active Directory the default server is the configured default domain; for
                  ' Nds and Ntlm it is "1", the index that ConvertList assigns to the single
                  ' server entry.
                  .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  ListCnt = 2

                  ''ActiveDirectoryDomainInfoListÇÃç\ê¨ÇçÌèúÅB
                  For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    ' Only the first 19 domains are added, so with the server entry the list
                    ' cannot pass 20. For example, 3 domains leave ListCnt at 5, and 19 or more
                    ' leave it at 21.
                    If intCount < 19 Then
                      .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount)))
                      ListCnt = ListCnt + 1
                    End If
                  Next
                Case "Nds"
                  ' Nds and Ntlm produce one real entry, so padding starts at index 2.
                  .DefaultServer = "1"
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  ListCnt = 2
                Case "Ntlm"
                  .DefaultServer = "1"
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  ListCnt = 2
              End Select
            End If

            ' ListCnt reaches 21 only when 19 domains were added; the guard then skips padding.
            ' Otherwise padding entries numbered ListCnt to 20 are added, so 3 domains give 16
            ' blanks indexed 5 to 20.
            If ListCnt <= 20 Then
              For intCount = ListCnt To 20
                objAuthSVInfo = New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
                objAuthSVInfo.Index = intCount.ToString
                .AuthenticationServerInfoList.Add(objAuthSVInfo)
              Next
            End If
            'end server setting


          End With
        End With

        'trace
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
        End With

        'public
        With .PublicUserSetting
          .AuthNo = source.PublicUserSetting.AuthNo
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          ' The overwrite flag and the password are copied as stored, with no conversion.
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName

          With .FunctionLimit
            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
          End With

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

      ' The returned object is dest itself, not a copy.
      objV41 = dest
      Return objV41

    End Function

    ''' <summary>
    ''' Copies one V3.2 domain entry into a V4.1 domain-info object, creating the target if the
    ''' caller passes Nothing. Entry is assigned as is here, whereas the overload building
    ''' server-list items converts it with ChengeBoolean.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef objV41ActiveDirectoryDomainInfo As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      If (objV41ActiveDirectoryDomainInfo Is Nothing) Then
        objV41ActiveDirectoryDomainInfo = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      End If
      With objV41ActiveDirectoryDomainInfo
        .Index = objV32ActiveDirectoryDomainInfo.Index
        .Entry = objV32ActiveDirectoryDomainInfo.Entry
        .ActiveDirectoryDomain = objV32ActiveDirectoryDomainInfo.ActiveDirectoryDomain
      End With
      ConvertList = objV41ActiveDirectoryDomainInfo
    End Function


#End Region

    ''' <summary>
    ''' Builds the single server-list entry from the V3.2 server setting. An unmatched ServerType
    ''' falls through the Select and returns a new, unfilled object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ServerSetting As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
      Dim objAuthSv As New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With objAuthSv
        ' The server name is taken from the field that matches the type: the domain for Active
        ' Directory, the tree for Nds, and the NTLM domain for Ntlm.
        Select Case objV30ServerSetting.ServerType
          Case "ActiveDirectory"
            ' Index "1" is fixed because this entry is always added first to the server list,
            ' ahead of any domain entries or padding.
            .Index = "1" 'CTypeÇ≈1åÇïKÇ∏Ç†ÇÈ
            .IsEntryInfo = True
            .ServerName = objV30ServerSetting.ActiveDirectoryDomain
            .ServerType = "ActiveDirectory"
            .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
            ' The edit flag of a new object is passed ByRef so that SetEditFlag can change it in
            ' place.
            Call SetEditFlag(.EditFlag)
          Case "Nds"
            .Index = "1" 'CTypeÇ≈1åÇïKÇ∏Ç†ÇÈ
            .IsEntryInfo = True
            .ServerType = "Nds"
            .ServerName = objV30ServerSetting.NdsTree
            .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
            .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
            Call SetEditFlag(.EditFlag)
          Case "Ntlm"
            .Index = "1" 'CTypeÇ≈1åÇïKÇ∏Ç†ÇÈ
            .IsEntryInfo = True
            .ServerType = "Ntlm"
            .ServerName = objV30ServerSetting.NtlmDomain
            .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
            Call SetEditFlag(.EditFlag)
        End Select
      End With
      Return objAuthSv
    End Function

    ''' <summary>
    ''' Turns one V3.2 Active Directory domain entry into a server-list item. Its Index is copied
    ''' from the source, so its numbering does not depend on ListCnt.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
      Dim objAuthSv As New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With objAuthSv
        .Index = objV30ActiveDirectoryDomainInfo.Index
        ' The Entry value is converted with ChengeBoolean, so empty text gives False.
        .IsEntryInfo = Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
        ' The server type is always Active Directory, since the source object is a domain entry.
        .ServerType = "ActiveDirectory"
        .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        Call SetEditFlag(.EditFlag)
      End With
      Return objAuthSv
    End Function

    ''' <summary>
    ''' Changes Appended to Modified in place; every other flag value is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag)
      Select Case enmEditFlag
        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
          enmEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
      End Select
    End Sub

  End Class

End Namespace
