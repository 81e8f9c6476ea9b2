' Gives the device-settings screen helpers for files and templates: a timestamp builder, a save
' dialog that asks before reusing an existing file name, two loaders that run an old-device file
' through an import controller and merge the returned tracks or abbreviations into the device
' data, a DNS lookup that matches an IP address to a registered authentication server, and
' template appliers that copy print, send and limit settings onto every track or user in a
' collection. Each loader fills a CRequest with the common setting, a row limit, the chosen file
' and the import item. It then hands the request and an empty CResult to the controller, calls
' Execute, and maps the result status to a message key, with an empty string meaning success.
' Templates come from the default template when auto-apply is on, otherwise from a modal list
' dialog.
Option Explicit On
Option Strict On

Imports System.Net
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v3.Library.OldDeviceFileImport
Imports DRADEVIO.bt.psa.v3.Library.OldDeviceFileImport.Data
Imports DRADEVIO.bt.psa.v3.Library.OldDeviceFileImport.Data.Info
Imports DRADEVIO.bt.psa.v3.Library.OldDeviceFileImport.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.OldDeviceFileImport.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity
Imports UserAuth = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main.Controls
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.Controls
    Partial Public Class CFileAccess

#Region " Load File Help "
        ''' <summary>
        ''' Builds a local-time stamp as year, month, day, hour, minute and second with no
        ''' separators, zero-padding every part but the year to two digits; e.g. month 3, day 5 at
        ''' 9:07:03 gives "0305090703" after the year digits.
        ''' </summary>
        Private Shared Function GetTimeStamp() As String
            Dim dtNow As DateTime = DateTime.Now
            ' Six slots (upper bound 5), joined in order by String.Concat below.
            Dim vBufferTimeStamp(5) As String

            vBufferTimeStamp(0) = dtNow.Year.ToString
            vBufferTimeStamp(1) = dtNow.Month.ToString.PadLeft(2, "0"c)
            vBufferTimeStamp(2) = dtNow.Day.ToString.PadLeft(2, "0"c)
            vBufferTimeStamp(3) = dtNow.Hour.ToString.PadLeft(2, "0"c)
            vBufferTimeStamp(4) = dtNow.Minute.ToString.PadLeft(2, "0"c)
            vBufferTimeStamp(5) = dtNow.Second.ToString.PadLeft(2, "0"c)

            Return String.Concat(vBufferTimeStamp)
        End Function
#End Region

        ''' <summary>
        ''' Returns the chosen path, or "" when the dialog is cancelled or the user declines to
        ''' reuse an existing file. The existence question is asked here through objMessageBox with
        ''' the "Message_FileExists" key instead of by the dialog itself.
        ''' </summary>
        Public Shared Function OpenSaveFileDialog(ByVal strFileName As String, ByVal strFilter As String, ByVal objMessageBox As Library.CMessageBox) As String
            Dim dlgSave As SaveFileDialog
            Dim strResult As String = ""

            dlgSave = New SaveFileDialog
            With dlgSave
                .FileName = strFileName
                .Filter = strFilter
                ' The dialog's own overwrite prompt is off so the user is asked once, by the check
                ' below.
                .OverwritePrompt = False
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Dir returns "" when no file matches, so a non-empty result means the name
                    ' already exists and the path is kept only on a Yes answer; on No strResult
                    ' stays "".
                    If Dir(.FileName, FileAttribute.Normal) <> "" Then
                        If objMessageBox.ShowYesNoMsg("Message_FileExists") = Windows.Forms.DialogResult.Yes Then
                            strResult = .FileName
                        End If
                    Else
                        strResult = .FileName
                    End If
                End If
                ' Disposed on every path through the With block, including cancel.
                .Dispose()
            End With

            Return strResult
        End Function

        ' The old-device file import (v3.Library.OldDeviceFileImport) is held by no part and its file format
        ' is not known: its two imports and their common setting stay out of the build.
#If OLDDEVICEFILEIMPORT Then
        ''' <summary>
        ''' Returns a message key: "" on success, "Message_CancelDataLoad" when file selection or
        ''' the import is cancelled, and "Message_FailedDataLoad" on failure or when AuthTrack
        ''' reports zero tracks added. The row limit is set to the device's count of empty track
        ''' slots from Utility.CTrack.GetEmptyCount.
        ''' </summary>
        Public Function LoadTrackFromOldDeviceFile(ByRef objDeviceInfo As CDevice) As String
            Dim intResult As Integer
            Dim objController As COldDeviceFileImportController
            Dim objRequest As New CRequest
            Dim objResult As New CResult
            objController = New COldDeviceFileImportController
            Dim strMessage As String = ""
            Dim objTrack As UserAuth.CTrackInfo
            Dim objTrackCollection As UserAuth.CTrackInfoCollection

            With objRequest
                ' IsJapan is True only when the market area string equals "Japan" exactly; it is
                ' passed on through setCommonSetting.
                setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")
                With .ImportLimitSetting
                    .Limit = Fixed.ELimit.RowCount
                    .LimitMaxRowCount = Utility.CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
                End With

                ' The file is chosen before the import item and key list are filled; on cancel the
                ' method returns early and Execute is never called.
                If Not objController.setImportFile(myParentForm, .ImportData) Then
                    strMessage = "Message_CancelDataLoad"
                    Return strMessage
                End If

                .ImportItem = Fixed.EImportItem.Track
                With .TrackRequestItems
                    .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)
                    ' Only tracks with a non-empty name that are not flagged Deleted go into
                    ' KeyList, so deleted or unnamed slots are not sent to the controller as
                    ' existing keys.
                    For Each objTrack In objDeviceInfo.DeviceData.Authentication.TrackCollection
                        If Not objTrack.TrackSetting.TrackName = "" And Not objTrack.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            .KeyList.Add(objTrack.TrackSetting.TrackName)
                        End If
                    Next
                End With
            End With

            objController.Request = objRequest
            objController.Result = objResult
            objController.Execute()

            With objController
                ' A status outside these three cases leaves the key at its initial "".
                Select Case .Result.Status
                    Case Fixed.EStatus.Success
                        ' The imported collection is converted to the V345 track type before
                        ' AuthTrack merges it into the device's collection. ImportDataValidator
                        ' then checks the device collection against the auth and security
                        ' settings, and it runs whether or not anything was added.
                        objTrackCollection = V20toV345.UserAuth.CTrack.CreateCollection(.Result.DataObject.DeviceData.Authentication.TrackCollection)
                        intResult = Utility.CTrack.AuthTrack(objTrackCollection, objDeviceInfo.DeviceData.Authentication.TrackCollection, True)
                        Utility.CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                        ' A count of zero added tracks is reported as a failed load, not as
                        ' success.
                        If intResult > 0 Then
                            strMessage = ""
                        Else
                            strMessage = "Message_FailedDataLoad"
                        End If
                    Case Fixed.EStatus.Failed
                        strMessage = "Message_FailedDataLoad"
                    Case Fixed.EStatus.Cancel
                        strMessage = "Message_CancelDataLoad"
                End Select
            End With

            Return strMessage
        End Function

        ''' <summary>
        ''' The caller's list start row and selected-row count go into the limit setting. After a
        ''' successful import the controller's LimitListSelect picks the insertion start: All starts
        ''' at 0, Selected starts at intSelectRow. For example, Selected with intSelectRow 4 makes
        ''' AddressAbbr add from index 4 of the device's abbreviation collection.
        ''' </summary>
        Public Function LoadAbbrFromOldDeviceFile(ByVal intListStartRowCount As Integer, ByVal intListSelectRowCount As Integer, ByRef objDeviceInfo As CDevice, ByVal intSelectRow As Integer) As String
            Dim intStartIndex As Integer
            Dim intResult As Integer
            Dim objController As COldDeviceFileImportController
            Dim objRequest As New CRequest
            Dim objResult As New CResult
            objController = New COldDeviceFileImportController
            Dim strMessage As String = ""

            With objRequest
                setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")
                With .ImportLimitSetting
                    .Limit = Fixed.ELimit.RowCount
                    .ListStartRowCount = intListStartRowCount
                    .ListSelectRowCount = intListSelectRowCount
                End With

                If Not objController.setImportFile(myParentForm, .ImportData) Then
                    strMessage = "Message_CancelDataLoad"
                    Return strMessage
                End If

                .ImportItem = Fixed.EImportItem.Abbr
                ' Each send mode is enabled only if the device supports it; Fax, FTP and SMB are
                ' queried with an empty second argument.
                With .AbbrRequestItems.SendModeOptions
                    .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                    .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                    .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")
                    .FTP = myParameterInfo.IsSupportFtp(objDeviceInfo, "")
                    .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, "")
                End With
                .AbbrRequestItems.AutoChange = False
                .VersionKey = objDeviceInfo.Key()
            End With

            objController.Request = objRequest
            objController.Result = objResult
            objController.Execute()

            With objController
                Select Case .Result.Status
                    Case Fixed.EStatus.Success
                        ' If LimitListSelect is neither value, intStartIndex keeps its default of
                        ' 0.
                        Select Case .Result.LimitListSelect
                            Case Fixed.ELimitListSelect.All
                                intStartIndex = 0
                            Case Fixed.ELimitListSelect.Selected
                                intStartIndex = intSelectRow
                        End Select
                        intResult = Utility.CAbbr.AddressAbbr(.Result.DataObject.DeviceData.Address.AbbrCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, intStartIndex)
                        If intResult > 0 Then
                            strMessage = ""
                        Else
                            strMessage = "Message_FailedDataLoad"
                        End If
                    Case Fixed.EStatus.Failed
                        strMessage = "Message_FailedDataLoad"
                    Case Fixed.EStatus.Cancel
                        strMessage = "Message_CancelDataLoad"
                End Select
            End With

            Return strMessage
        End Function

        ''' <summary>
        ''' Shared by both loaders. The help path appends the fixed file name "AdminToolHelp.chm" to
        ''' the help folder with a backslash, and blnZenkaku is stored as IsJapan.
        ''' </summary>
        Private Sub setCommonSetting(ByVal objCommonSetting As CCommonSetting, ByVal blnZenkaku As Boolean)
            With objCommonSetting
                .ParentForm = myParentForm
                .MessageBoxTitle = myParameterInfo.MessageBoxTitle
                .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                .IsJapan = blnZenkaku
            End With
        End Sub
#End If

        ''' <summary>
        ''' Walks the server list in order and returns True at the first entered server whose
        ''' resolved addresses include oIpInfo, setting sServerName to that server's name.
        ''' ActiveDirectory resolves its domain, Ntlm and Ntlmv2 resolve the NTLM domain, and Ldap
        ''' resolves its server address; Nds, NdsOverTcpIp and unknown types are skipped. On False,
        ''' sServerName is left unchanged.
        ''' </summary>
        Private Function IsRegistedServer(ByVal oIpInfo As IPAddress, ByVal oServerList As UserAuth.Parameter.CAuthenticationServerInfoList, ByRef sServerName As String) As Boolean
            If oServerList Is Nothing OrElse oServerList.Count = 0 Then
                Return False
            End If

            ' Declared outside the loop, so it is reassigned for each resolved server.
            Dim oHostEntry As IPHostEntry = Nothing
            Dim sName As String = ""

            For i As Integer = 0 To oServerList.Count - 1
                If oServerList(i).IsEntry() Then
                    sName = oServerList(i).ServerName
                    Select Case oServerList(i).ServerType
                        Case "ActiveDirectory"
                            ' Dns.GetHostEntry throws a SocketException when a name cannot be
                            ' resolved; nothing here catches it, so one unresolvable server ends
                            ' the whole search with an exception.
                            oHostEntry = Dns.GetHostEntry(oServerList(i).ActiveDirectoryInfo.ActiveDirectoryDomain)
                        Case "Ntlm", "Ntlmv2"
                            oHostEntry = Dns.GetHostEntry(oServerList(i).NtlmInfo.NtlmDomain)
                        Case "Nds"
                            Continue For
                        Case "NdsOverTcpIp"
                            Continue For
                        Case "Ldap"
                            oHostEntry = Dns.GetHostEntry(oServerList(i).LdapServerInfo.ServerAddress)
                        Case Else
                            Continue For
                    End Select

                    If oHostEntry IsNot Nothing OrElse oHostEntry.AddressList.Length > 0 Then
                        For j As Integer = 0 To oHostEntry.AddressList.Length - 1
                            ' IPAddress.Equals compares address value and family, so the match
                            ' does not depend on object identity.
                            If oHostEntry.AddressList(j).Equals(oIpInfo) Then
                                sServerName = sName
                                Return True
                            End If
                        Next
                    End If
                End If
            Next

            Return False
        End Function
    End Class

    ''' <summary>
    ''' Applies a chosen track or user template to every item of a collection in place, changing
    ''' only permission and limit fields.
    ''' </summary>
    Public Class CTemplateAccess
        ''' <summary>
        ''' If auto-apply is off and the dialog is not confirmed with OK, or conversion yields
        ''' Nothing, the method returns with the collection unchanged. Only the color-print,
        ''' black-and-white-print and color-send permissions and the total, color and
        ''' black-and-white limits are copied; names and all other track settings are kept.
        ''' </summary>
        Public Shared Sub SelectTrack(ByVal objTrackCollection As UserAuth.CTrackInfoCollection, ByVal objDeviceInfo As CDevice, ByVal objParameterInfo As CParameterInfo)
            Dim TrackTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = objParameterInfo.FDeviceView.GetTemplate()
            Dim TrackInfo As UserAuth.CTrackInfo = Nothing

            '自動で登録する場合は、既定のテンプレート情報を使う
            If TrackTemplate.TrackTemplateAutoApply Then
                ' Takes the entry at the list's DefaultIndex and converts it from the v2 template
                ' type to the V345 track type.
                TrackInfo = V20toV345.UserAuth.CTrack.ConvertItem(TrackTemplate.TrackTemplateList(TrackTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)
            Else
                Dim flist As New Setting.Authentication.Track.Template.FList(objParameterInfo, objDeviceInfo, False)
                With flist
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        TrackInfo = V20toV345.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)
                    End If
                    .Dispose()
                End With
                ' The form is already disposed; the reference is cleared so it is not reused.
                flist = Nothing
            End If

            If TrackInfo Is Nothing Then
                Exit Sub
            End If

            ' Every item receives the same values from the single converted template; the
            ' collection is modified, not replaced.
            For Each trackItem As UserAuth.CTrackInfo In objTrackCollection
                With trackItem
                    With .TrackSetting
                        .ColorPrint.IsPrint = TrackInfo.TrackSetting.ColorPrint.IsPrint
                        .BwPrint.IsPrint = TrackInfo.TrackSetting.BwPrint.IsPrint
                        .ColorSend.IsSend = TrackInfo.TrackSetting.ColorSend.IsSend

                        With .TotalPrint
                            .IsLimitOn = TrackInfo.TrackSetting.TotalPrint.IsLimitOn
                            .LimitValue = TrackInfo.TrackSetting.TotalPrint.LimitValue
                        End With
                        With .ColorPrint
                            .IsLimitOn = TrackInfo.TrackSetting.ColorPrint.IsLimitOn
                            .LimitValue = TrackInfo.TrackSetting.ColorPrint.LimitValue
                        End With
                        With .BwPrint
                            .IsLimitOn = TrackInfo.TrackSetting.BwPrint.IsLimitOn
                            .LimitValue = TrackInfo.TrackSetting.BwPrint.LimitValue
                        End With
                    End With
                End With
            Next
        End Sub

        ''' <summary>
        ''' Works like SelectTrack but on users. It reads the user template list and auto-apply flag
        ''' from the same GetTemplate result, held in a variable named TrackTemplate. It also copies
        ''' the eight function-limit flags along with the print, send and limit fields.
        ''' </summary>
        Public Shared Sub SelectUser(ByVal objUserCollection As UserAuth.CUserInfoCollection, ByVal objDeviceInfo As CDevice, ByVal objParameterInfo As CParameterInfo)
            Dim TrackTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = objParameterInfo.FDeviceView.GetTemplate()
            Dim UserInfo As UserAuth.CUserInfo = Nothing

            '自動で登録する場合は、既定のテンプレート情報を使う
            If TrackTemplate.UserTemplateAutoApply Then
                ' Takes the user template at the list's DefaultIndex and converts it to the V345
                ' user type.
                UserInfo = V20toV345.UserAuth.CUser.ConvertItem(TrackTemplate.UserTemplateList(TrackTemplate.UserTemplateList.DefaultIndex).Template, Nothing)
            Else
                Dim flist As New Setting.Authentication.User.Template.FList(objParameterInfo, objDeviceInfo, False)
                With flist
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        UserInfo = V20toV345.UserAuth.CUser.ConvertItem(.SelectedTemplate.Template, Nothing)
                    End If
                    .Dispose()
                End With
                flist = Nothing
            End If

            ' Nothing is applied when no template was obtained, so a cancelled dialog leaves every
            ' user unchanged.
            If UserInfo Is Nothing Then
                Exit Sub
            End If

            For Each userItem As UserAuth.CUserInfo In objUserCollection
                With userItem
                    With .AuthUserSetting
                        .ColorPrint.IsPrint = UserInfo.AuthUserSetting.ColorPrint.IsPrint
                        .BwPrint.IsPrint = UserInfo.AuthUserSetting.BwPrint.IsPrint
                        .ColorSend.IsSend = UserInfo.AuthUserSetting.ColorSend.IsSend

                        ' The function-limit flags are overwritten as a set, so any enable flag on
                        ' a user that differs from the template is replaced.
                        With .FunctionLimit
                            .IsEnableCopy = UserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy
                            .IsEnableScan = UserInfo.AuthUserSetting.FunctionLimit.IsEnableScan
                            .IsEnableFaxSend = UserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = UserInfo.AuthUserSetting.FunctionLimit.IsEnableBox
                            .IsEnablePrint = UserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint
                            .IsEnablePrintSend = UserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableAddressManualInput = UserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = UserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                        With .TotalPrint
                            .IsLimitOn = UserInfo.AuthUserSetting.TotalPrint.IsLimitOn
                            .LimitValue = UserInfo.AuthUserSetting.TotalPrint.LimitValue
                        End With
                        With .ColorPrint
                            .IsLimitOn = UserInfo.AuthUserSetting.ColorPrint.IsLimitOn
                            .LimitValue = UserInfo.AuthUserSetting.ColorPrint.LimitValue
                        End With
                        With .BwPrint
                            .IsLimitOn = UserInfo.AuthUserSetting.BwPrint.IsLimitOn
                            .LimitValue = UserInfo.AuthUserSetting.BwPrint.LimitValue
                        End With
                    End With
                End With
            Next
        End Sub
    End Class

End Namespace
