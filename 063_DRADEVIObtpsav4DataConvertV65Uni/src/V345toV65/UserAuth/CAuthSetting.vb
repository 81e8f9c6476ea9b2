' Converts the user authentication settings from the V345 model to V65. ConvertItem copies the
' common, authentication, server, track and public-user blocks field by field into a destination
' it creates when given Nothing. It calls ConvertList once for each Active Directory domain entry.
' It also derives the V65 string function-limit fields (EnablePrint2, EnableCopy2 and the like)
' from the copied booleans. Server limits become only "All" or "Off", while public-user limits can
' also become "BlackOnly", depending on the colour print and colour send flags. Both methods are
' shared and keep no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V345toV65

Namespace V345toV65.UserAuth
''' <summary>
''' CAuthSettingクラス
''' </summary>
''' <remarks></remarks>
''' <history>2013.04.17 v4.1対応</history>
Public Class CAuthSetting

    ''' <summary>
    ''' アイテムの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">格納先</param>
    ''' <returns>CAuthSettingのv6.5</returns>
    ''' <remarks></remarks>
    ''' <history>v4.1対応 2013.04.17</history>
    ''' <history>2013.06.10 新フォーマット対応</history>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting

        ' i indexes the domain list below. source and every nested block read from it must be
        ' non-Nothing, as none of them is checked.
        Dim i As Integer = 0
        ' If no incoming data, then define parameter
        If dest Is Nothing Then
            ' The device converter in this program passes Nothing, so a new object is built here.
            ' Nested blocks such as CommonMode, AuthMode and PublicUserSetting are written into
            ' rather than created, so they must already exist on dest.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
        End If

        ' Convert data
        With dest
            ' ------------------------------
            ' Common Mode
            ' ------------------------------
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            ' ------------------------------
            ' Authentication Mode
            ' ------------------------------
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                ' ----------------------------
                ' Server Setting
                ' ----------------------------
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ActiveDirectoryDomainの変換
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list on dest is replaced by a new one on each call, then filled
                    ' in source order with one converted entry per source entry. An empty source
                    ' list leaves it empty.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    ' ----------------------------
                    ' FunctionLimit
                    ' ----------------------------
                    With .FunctionLimit
                        ' The raw booleans are kept next to the derived string fields below, so
                        ' the V65 object describes the same limits in both forms.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox


                        ' Copy
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            ' These server-side limits carry no colour information, so each
                            ' function maps only to "All" when enabled and to "Off" when disabled;
                            ' "BlackOnly" never appears in this block.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Scan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Print Send
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Fax
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' Print File
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If


                    End With

                End With
            End With
            ' ------------------------------
            ' Track Mode
            ' ------------------------------
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' ------------------------------
            ' Public User Setting
            ' ------------------------------
            With .PublicUserSetting
                ' Public user fields, including Password and OverWritePassword, are copied
                ' unchanged. The print permissions and ColorSend copied after them also drive the
                ' derived function limits further down.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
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
                ' ----------------------------
                ' FunctionLimit
                ' ----------------------------
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    ' Print
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Print has two allowed levels. Colour print permitted gives "All";
                        ' otherwise black-and-white print permitted gives "BlackOnly". Example:
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' give "BlackOnly". If both IsPrint flags are False, EnablePrint2 is not
                        ' assigned and keeps whatever value dest already had.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print Send
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print send follows the same rule as print and reads the same colour and
                        ' black-and-white print flags, not ColorSend. It has the same unassigned
                        ' case when neither print flag is set.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan is keyed on ColorSend instead of the print flags and has no
                        ' unassigned case: enabled without colour send always gives "BlackOnly".
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy uses the print flags, not ColorSend. A user with colour print but
                        ' no colour send therefore gets "All" for copy yet "BlackOnly" for scan.
                        ' As with print, if neither print flag is set, EnableCopy2 keeps its prior
                        ' value.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax follows the scan rule on ColorSend. For example, IsEnableFaxSend
                        ' True and ColorSend.IsSend False give "BlackOnly".
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If


                End With

            End With

        End With

        ' Return data
        Return dest
    End Function

    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>CActiveDirectoryDomainInfo</returns>
    ''' <remarks></remarks>
    ''' <history>新規作成 2013.04.17</history>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new object is built for every entry, so the V65 list never shares instances with the
        ' source. Only Index, Entry and the domain name are carried over, and source must not be
        ' Nothing.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Convert data

        With dest

            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest
    End Function
End Class
End Namespace
