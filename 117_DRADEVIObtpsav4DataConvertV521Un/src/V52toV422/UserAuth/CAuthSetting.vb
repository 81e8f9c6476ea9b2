' Converts a user authentication setting into a new or given destination of the same type, copying
' most fields directly and rewriting a few. The auth type "DeviceAndServer" collapses to the
' default auth type, and a "UserSelect" track type is resolved through the IsNeedTrack flag. The
' boolean function limits are recomputed from the string-valued EnablePrint2-style fields. For the
' public user, those strings also set color printing, monochrome printing and color sending.
' ConvertList copies one Active Directory domain entry and is used to rebuild the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V52toV422.UserAuth
    ''' <summary>
    ''' 変換元CAuthSettingオブジェクトより、
    ''' 変換先CAuthSettingオブジェクトへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' @Create 2011/02/14
    ''' @Update
    ''' </summary>
    ''' <remarks>
    ''' 変換元CAuthSettingオブジェクトより、
    ''' 変換先CAuthSettingオブジェクトへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' </remarks>
    Public Class CAuthSetting
#Region "Convert"
        '<<<Debug 2011/02/21
#Region "ConvertItem"
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="IsNeedTrack">追加部数クラス オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>関連するJPG：</remarks>
        Public Overloads Shared Function ConvertItem( _
              ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting _
            , ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting _
            , ByVal IsNeedTrack As Boolean _
        ) As DataObjectV521.Device.UserAuth.CAuthSetting
            Dim intPos As Integer = 0
            ' When dest is passed as Nothing, as DataDataToV521 does, a fresh CAuthSetting is
            ' built. Its nested objects, such as CommonMode, AuthMode.ServerSetting, TrackMode and
            ' PublicUserSetting, are written through without being created, so the type must
            ' supply them.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only "DeviceAndServer" is replaced, by the source's DefaultAuthType; every
                    ' other auth type string is copied as is. Values other than these are not
                    ' checked here.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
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
                        ' A new list is built so the result shares no list with the source. Each
                        ' entry is copied through ConvertList, and an empty source list leaves
                        ' this one empty.
                        .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
                        For intPos = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intPos)))
                        Next
                        ' The boolean flags copied in this block are only a first pass. The block
                        ' on the source FunctionLimit below overwrites print, print-send, copy,
                        ' scan and fax-send from their string fields, so these copies must stay
                        ' before it.
                        With .FunctionLimit                            '<--Debug 2011/06/29
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '<--Debug 2011/06/29
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead

                            '--->v5.2 2014/02/26 BV_IVS_接続テスト_20140225 新規追加
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' Inside this With the implied object is the source, so every write
                            ' names dest in full. A string field holding anything other than "Off"
                            ' enables the function; for example, "BlackOnly" and "All" both give
                            ' True.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'Convert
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
                            '<--V5.2
                        End With
                    End With
                End With
                ' The source track type is copied first and then tested, so only "UserSelect" is
                ' rewritten. With IsNeedTrack True it becomes "OnWithUserAuthentication", with
                ' False it becomes "None", and all other values pass through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public user's identity fields, including the password and its overwrite
                ' flag, are copied without checks.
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
                    ' Counter limits and their on flags are copied unchanged. The IsPrint flags
                    ' copied in the next blocks are replaced further down from the string function
                    ' limits.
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
                    ' As with the server setting, the booleans copied in this block come before
                    ' the string-based overrides below, which replace five of them.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        '--->V5.2追加 2013/10/01
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '<--V5.2
                        '--->v5.2 Add
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        '<--v5.2 Add

                        '--->v5.2 2014/02/26 BV_IVS_接続テスト_20140225 新規追加
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' The same rule as for the server setting applies here: any string other
                        ' than "Off" enables the matching function. Writes go through dest because
                        ' the With target is the source.
                        With source.PublicUserSetting.FunctionLimit
                            'Convert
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
                            ' The cases are checked in order, so "All" on any of print, print-send
                            ' or copy wins: EnablePrint2 "BlackOnly" with EnableCopy2 "All" turns
                            ' both color and monochrome printing on. Without any "All", one
                            ' "BlackOnly" allows monochrome only. Otherwise both are off, even for
                            ' a value that is neither "Off", "All" nor "BlackOnly", which still
                            ' sets the matching IsEnable flag True above.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                            ' Color sending is turned off only when scan and fax send are each
                            ' "Off" or "BlackOnly". The ColorSend.IsSend copied above is
                            ' always replaced.
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                        '<--V5.2
                    End With
                End With
            End With
            ConvertItem = dest
        End Function
#End Region
        '>>>Add 2013/06/23 for BV-IVS M-555 No738
#Region "ConvertList"
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
              ByVal source As Parameter.CActiveDirectoryDomainInfo _
        ) As Parameter.CActiveDirectoryDomainInfo

            ' Each call makes a new entry holding the source's index, entry and domain values, so
            ' the list rebuilt in ConvertItem holds copies rather than the source's objects.
            Dim dest As New Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            ConvertList = dest

        End Function
#End Region
        '<<<Add 2013/06/23 for BV-IVS M-555 No738

        '<Debug 2011/02/21
#End Region
    End Class
End Namespace
