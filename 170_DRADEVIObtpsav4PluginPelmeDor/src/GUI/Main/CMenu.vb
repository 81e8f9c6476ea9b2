' Decides which File and Edit menu items on the device view form are enabled, based on the
' function tree node that is selected and on the state of the loaded device data. SetMenuEnabled
' turns on the two top-level menus and then runs a File pass and an Edit pass. The File pass fills
' the import and export sub-items first and derives each parent item by OR-ing its children. The
' Edit pass switches the editing items for the node and then the setting-management items. Most
' decisions ask whether user, track, address, authentication, server or scan collections are
' edited or in error, so a pending change tends to disable transfers. All members are Shared and
' keep no state; every result is written straight into the form's menu controls.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace GUI.Main
''' <summary>
''' メニュー制御クラス
''' </summary>
Public Class CMenu

    ''' <summary>
    ''' Entry point, run with the form, the selected node type, the current device data and a second
    ''' device data object. The second object only travels down the File pass to the bulk-export
    ''' check, where it is compared against the current data. The File pass and the Edit pass set
    ''' disjoint groups of menu items, so neither reads what the other wrote.
    ''' </summary>
    Public Shared Function SetMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType, ByVal objDeviceData As CDeviceData, ByVal objDeviceDataB02 As CDeviceData) As Boolean

        'メニュー基本コントロール
        With frmDeviceView
            ' The two top-level menus are always enabled here. Whether anything inside them can be
            ' used is decided entirely by the sub-item logic that follows.
            .mnuFile.Enabled = True
            .mnuEdit.Enabled = True
        End With

        ' The Boolean result of this call is discarded. Only its side effects on the form's menu
        ' items matter here.
        SetFileMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02)

        ' The Edit pass gets no second device data object, because none of its checks compare
        ' against it.
        SetEditMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData)

    End Function

    ''' <summary>
    ''' Sets the File menu. Import and export come first, because the parent Import and Export items
    ''' depend on the ByRef flags that call fills. Auth restore is decided last. The returned value
    ''' ORs five items, including mnuWriteToDevice, which this class never assigns, so that term
    ''' reflects whatever state the form already gave it.
    ''' </summary>
    Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType, ByVal objDeviceData As CDeviceData, ByVal objDeviceDataB02 As CDeviceData) As Boolean

        'インポート・エクスポートメニューの制御
        Dim blnImport As Boolean
        Dim blnExport As Boolean
        ' blnImport and blnExport are filled ByRef as the OR of the sub-items set inside the call.
        ' For example, if only mnuFileImportFromFileAll ends up enabled, blnImport is True and the
        ' parent Import item stays usable.
        SetImportExportMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02, blnImport, blnExport)
        With frmDeviceView
            .mnuLoadFromDevice.Enabled = True
            .mnuFileImport.Enabled = blnImport
            .mnuFileExport.Enabled = blnExport
            .mnuFileClose.Enabled = True
            ' AndAlso short-circuits, so for local file management SetAuthRestoreEnabled never
            ' runs and restore is forced off. Otherwise that helper sets mnuAuthRestore itself,
            ' and its result is written back here with the same value.
            If frmDeviceView.TargetDeviceManagementInfo.IsLocalFileManagement = False AndAlso SetAuthRestoreEnabled(frmDeviceView, objCurrentFunction, objDeviceData) = True Then
                .mnuAuthRestore.Enabled = True
            Else
                .mnuAuthRestore.Enabled = False
            End If

            Return .mnuLoadFromDevice.Enabled Or _
                   .mnuWriteToDevice.Enabled Or _
                   .mnuFileImport.Enabled Or _
                   .mnuFileExport.Enabled Or _
                   .mnuFileClose.Enabled
        End With
    End Function

    ''' <summary>
    ''' Sets the Edit menu for the selected node. Most listed node types first call the form's
    ''' SetButtonsEnabled and then switch off only the items that do not apply to that node. Items
    ''' not touched keep whatever state they had after that call. The setting-management items are
    ''' decided afterwards, independently of the node branch.
    ''' </summary>
    Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType, ByVal objDeviceData As CDeviceData) As Boolean

        'ファンクション単位の制御
        With frmDeviceView
            ' The node groups differ only in which items they force off. Account and user nodes
            ' lose search and set-default, while address list nodes lose add and column settings.
            ' The title, text and page nodes also lose copy, paste and search, and the
            ' prefix/suffix node loses all of those plus set-default.
            Select Case objCurrentFunction
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                     CPelmeDorTypes.FunctionTreeNodeType.AddressGroupType, _
                     CPelmeDorTypes.FunctionTreeNodeType.AddressProgramType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditSetDefault.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressTitleType, _
                     CPelmeDorTypes.FunctionTreeNodeType.AddressTextType, _
                     CPelmeDorTypes.FunctionTreeNodeType.AddressPageName
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                ' AuthModeServerDetailType neither calls SetButtonsEnabled nor writes any Edit
                ' item, so all Edit items keep their previous state for this node.
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerDetailType
                ' Any other node type gets all eight Edit items disabled without calling
                ' SetButtonsEnabled first.
                Case Else
                    .mnuEditAdd.Enabled = False
                    .mnuEditModify.Enabled = False
                    .mnuEditRemove.Enabled = False

                    .mnuListColumnSetting.Enabled = False

                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False
            End Select

            '設定管理の制御
            .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)
            ' Each of these four helpers also sets its own sub-items on the form. The value it
            ' returns becomes the parent item's Enabled state, so a parent is usable only when at
            ' least one of its children is.
            .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)
            .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
            .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)

            ' The return value covers only the eight editing items. The four setting-management
            ' parents set just above do not affect it.
            Return .mnuEditAdd.Enabled Or _
                    .mnuEditModify.Enabled Or _
                    .mnuEditRemove.Enabled Or _
                    .mnuListColumnSetting.Enabled Or _
                    .mnuEditCopy.Enabled Or _
                    .mnuEditPaste.Enabled Or _
                    .mnuEditSearch.Enabled Or _
                    .mnuEditSetDefault.Enabled
        End With


    End Function

#Region "インポート・エクスポートメニューの制御処理"
    ''' <summary>
    ''' インポートメニューとエキスポートメニューの表示を制御する
    ''' </summary>
    ''' <param name="frmDeviceView">メイン画面</param>
    ''' <param name="objCurrentFunction">現在のファンクションノード</param>
    ''' <param name="blnImportEnabled">インポートの表示制御値</param>
    ''' <param name="blnExportEnabled">エキスポートの表示制御値</param>
    Private Shared Sub SetImportExportMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType, ByVal objDeviceData As CDeviceData, ByVal objDeviceDataB02 As CDeviceData, ByRef blnImportEnabled As Boolean, ByRef blnExportEnabled As Boolean)

        ' Bulk export eligibility is computed once, before the node switch. Every branch,
        ' including Case Else, copies this same value into mnuFileExportAll.
        Dim blnFileAllExport As Boolean = False
        EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnFileAllExport)

        'ファンクション単位の制御を行う
        With frmDeviceView
            Select Case objCurrentFunction
                ' For the account node, file import and track export follow the track counts.
                ' LDAP, device and old-device-file import all share the LDAP flag, and every IC
                ' card, bulk-import and Rtua item is off.
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType

                    Dim blnAccountImport As Boolean
                    Dim blnAccountExport As Boolean
                    Dim blnLDAPImport As Boolean
                    ' The three flags come back ByRef. blnLDAPImport can only be True when
                    ' blnAccountImport is True, because EnabledTrackImport derives it from the
                    ' import flag.
                    EnabledTrackImport(frmDeviceView, objDeviceData, blnAccountImport, blnAccountExport, blnLDAPImport)
                    .mnuFileImportFromFile.Enabled = blnAccountImport
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = blnLDAPImport
                    .mnuFileImportFromDevice.Enabled = blnLDAPImport
                    .mnuFileImportFromFileAll.Enabled = False
                    .mnuFileImportFromOldDeviceFile.Enabled = blnLDAPImport
                    .mnuFileImportRtua.Enabled = False

                    .mnuFileExportTrack.Enabled = blnAccountExport
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnFileAllExport
                ' For the user node, file and LDAP import share one flag. Each card-import item
                ' has its own check, and Rtua import and export depend on registered users and
                ' card or biometric capability. The PKI override further down must stay after all
                ' of these assignments, or it would be undone.
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
                    Dim blnUserImport As Boolean
                    Dim blnUserExport As Boolean
                    Dim blnRtuaExport As Boolean
                    EnabledUserImport(objDeviceData, blnUserImport, blnUserExport)
                    .mnuFileImportFromFile.Enabled = blnUserImport
                    .mnuFileImportFromLDAP.Enabled = blnUserImport

                    ' This check does not exclude HID devices, unlike EnabledICCardFileImport, so
                    ' it can be True on a HID card device that has OK users.
                    .mnuFileImportFromICCardFile.Enabled = EnabledICCardFileImportForMifareOrTypeA(objDeviceData)

                    ' The serial card import has extra conditions, such as the enabled card-type
                    ' list or the availability of an auth device plugin. These are evaluated in
                    ' EnabledmnuFileImportFromICCardFile.
                    .mnuFileImportFromICCardFileSerial.Enabled = EnabledmnuFileImportFromICCardFile(objDeviceData, frmDeviceView)

                    .mnuFileImportFromHidICCardFile.Enabled = EnabledHidICCardFileImport(objDeviceData)

                    Dim blnhasImportCardList As Boolean = False
                    Dim blnHasEntry As Boolean = False
                    ' The loop only records whether any user is an entry and never exits early.
                    ' With an empty collection, blnHasEntry stays False and Rtua import stays off.
                    For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                        If objUserInfo.IsEntry Then
                            blnHasEntry = True
                        End If
                    Next
                    ' The card-list test uses the non-HID and HID checks but not the Mifare/TypeA
                    ' one. So a HID device qualifies through the second check only.
                    If EnabledICCardFileImport(objDeviceData) OrElse EnabledHidICCardFileImport(objDeviceData) Then
                        blnhasImportCardList = True
                    End If
                    ' Rtua import needs both conditions. For example, registered users on a device
                    ' without card authentication give True AndAlso False, so the item is
                    ' disabled.
                    .mnuFileImportRtua.Enabled = (blnHasEntry AndAlso blnhasImportCardList)

                    ' The non-short-circuit Or runs all three checks. Rtua export then mirrors
                    ' user export only if card or biometric import is possible at all; otherwise
                    ' it is off even when users exist.
                    If EnabledICCardFileImport(objDeviceData) Or EnabledHidICCardFileImport(objDeviceData) Or EnabledBiometricFileImport(objDeviceData) Then
                        blnRtuaExport = blnUserExport
                    Else
                        blnRtuaExport = False
                    End If

                    ' PKI mode overrides the four card-related import items after they were
                    ' computed above. The order matters: moving this block earlier would let those
                    ' assignments re-enable them.
                    If objDeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportRtua.Enabled = False
                    End If
                    .mnuFileImportFromDevice.Enabled = False
                    .mnuFileImportFromFileAll.Enabled = False
                    .mnuFileImportFromOldDeviceFile.Enabled = False

                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = blnRtuaExport
                    .mnuFileExportUser.Enabled = blnUserExport

                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnFileAllExport
                ' The address root node offers only bulk file import, plus bulk export when
                ' blnFileAllExport allows it.
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressRootType
                    '一括ファイル入力
                    .mnuFileImportFromFile.Enabled = False
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = False
                    .mnuFileImportFromDevice.Enabled = False
                    .mnuFileImportFromFileAll.Enabled = True
                    .mnuFileImportFromOldDeviceFile.Enabled = False
                    .mnuFileImportRtua.Enabled = False

                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnFileAllExport
                ' Speed dial import follows the import count for file, LDAP, device and
                ' old-device-file import. Address export needs entries with no errors or pending
                ' edits, and bulk import is always available on this node.
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType
                    Dim blnAbbrImport As Boolean
                    Dim blnAbbrExport As Boolean
                    EnabledAbbrImport(objDeviceData, blnAbbrImport, blnAbbrExport)
                    .mnuFileImportFromFile.Enabled = blnAbbrImport
                    .mnuFileImportFromLDAP.Enabled = blnAbbrImport
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromDevice.Enabled = blnAbbrImport
                    .mnuFileImportFromFileAll.Enabled = True
                    .mnuFileImportFromOldDeviceFile.Enabled = blnAbbrImport
                    .mnuFileImportRtua.Enabled = False

                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = blnAbbrExport
                    .mnuFileExportAll.Enabled = blnFileAllExport
                ' Group and program nodes offer only bulk import and bulk export; every
                ' per-function import and export item is off.
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressGroupType
                    .mnuFileImportFromFile.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = False
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromDevice.Enabled = False
                    .mnuFileImportFromFileAll.Enabled = True
                    .mnuFileImportFromOldDeviceFile.Enabled = False
                    .mnuFileImportRtua.Enabled = False

                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnFileAllExport
                Case CPelmeDorTypes.FunctionTreeNodeType.AddressProgramType
                    .mnuFileImportFromFile.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = False
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromDevice.Enabled = False
                    .mnuFileImportFromFileAll.Enabled = True
                    .mnuFileImportFromOldDeviceFile.Enabled = False
                    .mnuFileImportRtua.Enabled = False

                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnFileAllExport
                ' On any other node, every import item is off. The Export parent can still be
                ' enabled through mnuFileExportAll.
                Case Else
                    .mnuFileImportFromFile.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = False
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromDevice.Enabled = False
                    .mnuFileImportFromFileAll.Enabled = False
                    .mnuFileImportFromOldDeviceFile.Enabled = False
                    .mnuFileImportRtua.Enabled = False

                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnFileAllExport
            End Select

            'Enabled制御値の格納
            blnImportEnabled = .mnuFileImportFromFile.Enabled Or _
                               .mnuFileImportFromFileAll.Enabled Or _
                               .mnuFileImportFromLDAP.Enabled Or _
                               .mnuFileImportFromDevice.Enabled Or _
                               .mnuFileImportFromICCardFile.Enabled Or _
                               .mnuFileImportFromICCardFileSerial.Enabled Or _
                               .mnuFileImportFromHidICCardFile.Enabled Or _
                               .mnuFileImportFromOldDeviceFile.Enabled Or _
                               .mnuFileImportRtua.Enabled

            ' mnuFileExportAll is part of this OR, and mnuFileImportFromFileAll is part of the
            ' import OR above. So the parent Import and Export items follow the bulk sub-items as
            ' well as the per-function sub-items.
            blnExportEnabled = .mnuFileExportTrack.Enabled Or _
                               .mnuFileExportAll.Enabled Or _
                               .mnuFileExportUser.Enabled Or _
                               .mnuFileExportAddress.Enabled Or _
                               .mnuFileExportRtua.Enabled
        End With
    End Sub

    ''' <summary>
    ''' 利用者からのインポート・エクスポートメニューの表示を制御する
    ''' </summary>
    Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, _
                                         ByVal objDeviceData As CDeviceData, _
                                         ByRef blnImport As Boolean, _
                                         ByRef blnExport As Boolean, _
                                         ByRef blnLDAPImport As Boolean)

        ' Gets the counts from CTrack.DataCount, whose ByRef outputs arrive in the order OK, user,
        ' import, track. Import is allowed when the import count is positive. Export needs a
        ' positive user count and a track collection with no errors and no pending edits. For
        ' example, an import count of 2 with a user count of 0 gives import True and export False.
        Dim intTrackCount As Integer
        Dim intUserCount As Integer
        Dim intImportCount As Integer
        Dim intOKCount As Integer

        CTrack.DataCount(objDeviceData.Authentication, intOKCount, intUserCount, intImportCount, intTrackCount)

        If intImportCount > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If

        If intUserCount > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If

        ' Each of the two checks below can only clear blnExport and never set it, so their
        ' relative order does not matter.
        If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
            blnExport = False
        End If

        If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) = True Then
            blnExport = False
        End If

        ' LDAP, device and old-device-file import need file import to be possible first, and are
        ' further blocked when the form reports IsTrackTypePassword.
        If blnImport Then
            blnLDAPImport = Not frmDeviceView.IsTrackTypePassword
        Else
            blnLDAPImport = False
        End If

    End Sub

    ''' <summary>
    ''' 利用者からのインポート・エクスポートメニューの表示を制御する
    ''' </summary>
    Private Shared Sub EnabledUserImport(ByVal objDeviceData As CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean)
        ' Works like EnabledTrackImport but uses the CUser counts and the user collection. Under
        ' server authentication the import flag is then recomputed from the authentication server
        ' list alone.
        Dim intTrackCount As Integer
        Dim intUserCount As Integer
        Dim intImportCount As Integer
        Dim intOKCount As Integer

        CUser.DataCount(objDeviceData.Authentication, intOKCount, intUserCount, intImportCount, intTrackCount)

        If intImportCount > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If

        If intUserCount > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If

        If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
            blnExport = False
        End If

        If CUser.IsEdited(objDeviceData.Authentication.UserCollection) = True Then
            blnExport = False
        End If

        ' Under server authentication the count-based import result is thrown away. Import starts
        ' False and is decided only by the server rows below.
        If IsAuthTypeServer(objDeviceData) Then
            blnImport = False

            Dim blnImportable As Boolean = False
            ' The net effect is that import becomes True only when at least one entry row is
            ' unedited and error-free and the scan meets no edited or error row before that point.
            ' For example, [clean entry, edited non-entry] first sets import True, then raises
            ' blnImportable, so the result is False. An empty list gives False.
            For row As Integer = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsEntry Then
                    If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsEdited OrElse objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsError) Then
                        blnImportable = True
                        Exit For
                    ElseIf objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsEdited = False AndAlso objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsError = False Then
                        blnImport = True
                    End If
                Else
                    ' Rows that are not entries do not enable import, but an edited or error state
                    ' on one still blocks it.
                    If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsError OrElse objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(row).IsEdited) Then
                        blnImportable = True
                        Exit For
                    End If
                End If
            Next

            If blnImportable Then
                blnImport = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Compares AuthType to the literal as an exact string. Any other value, including Nothing,
    ''' counts as not being server authentication.
    ''' </summary>
    Private Shared Function IsAuthTypeServer(ByVal objDeviceData As CDeviceData) As Boolean
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Allows IC card file import for non-HID devices only. It returns False for HID, for
    ''' DeviceAndExtServer authentication, when card authentication is off, or when CUser reports no
    ''' OK users. For example, a card-auth device with 3 OK users returns True.
    ''' </summary>
    Private Shared Function EnabledICCardFileImport(ByVal objDeviceData As CDeviceData) As Boolean
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid Then
            Return False
        End If
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        End If
        Dim intOKCount As Integer
        Dim blnImport As Boolean
        CUser.OKDataCount(objDeviceData.Authentication, intOKCount)
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
            If intOKCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
        Else
            blnImport = False
        End If
        Return blnImport
    End Function

    ''' <summary>
    ''' Covers both the HID and HID iClass flags. The remaining rules match the non-HID check:
    ''' DeviceAndExtServer blocks it, and card authentication plus at least one OK user is required.
    ''' </summary>
    Private Shared Function EnabledHidICCardFileImport(ByVal objDeviceData As CDeviceData) As Boolean
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid OrElse objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHidIClass Then
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If
            Dim intOKCount As Integer
            CUser.OKDataCount(objDeviceData.Authentication, intOKCount)
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                If intOKCount > 0 Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The early return makes the second IsBiometric test always True once reached. The result
    ''' therefore depends only on the device being biometric and having at least one OK user.
    ''' </summary>
    Private Shared Function EnabledBiometricFileImport(ByVal objDeviceData As CDeviceData) As Boolean
        If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
            Return False
        End If
        Dim intOKCount As Integer
        CUser.OKDataCount(objDeviceData.Authentication, intOKCount)
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
            If intOKCount > 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Serial IC card import needs card authentication, an auth type other than DeviceAndExtServer,
    ''' and at least one OK user. If the only enabled card type equals the literal below, it returns
    ''' True without consulting plugins. Otherwise it needs the controller to list at least one auth
    ''' plugin. The controller is created on every call, before any of these checks.
    ''' </summary>
    Private Shared Function EnabledmnuFileImportFromICCardFile(ByVal objDeviceData As CDeviceData, ByVal frmDeviceView As FDeviceView) As Boolean
        Dim intOKCount As Integer
        Dim objAuthDeviceController As DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController = DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.CreateDefaultInstance(False)
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If
            CUser.OKDataCount(objDeviceData.Authentication, intOKCount)
            If intOKCount < 1 Then
                Return False
            End If
            ' AndAlso keeps the index (0) from being read unless the list holds exactly one
            ' element. With two enabled card types, the plugin check decides the result.
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count = 1 AndAlso "ExtraCardType_117".Equals(objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType) Then
                Return True
            End If
            If objAuthDeviceController.AuthPluginList().Count <= 0 Then
                Return False
            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' アドレスのインポート・エクスポートメニューの表示を制御する
    ''' </summary>
    Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean)
        ' CAbbr.DataCount returns its ByRef counts in the order entry, import, registration; the
        ' registration count is not used. Import needs a positive import count. Export needs a
        ' positive entry count and a speed dial collection with no errors or pending edits.
        Dim intRegCount As Integer
        Dim intImportCount As Integer
        Dim intEntryCount As Integer

        CAbbr.DataCount(objDeviceData.Address.AbbrCollection, intEntryCount, intImportCount, intRegCount)

        If intImportCount > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If

        If intEntryCount > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If

        If CAbbr.IsError(objDeviceData.Address.AbbrCollection) Then
            blnExport = False
        End If

        If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
            blnExport = False
        End If
    End Sub

#End Region

#Region "設定管理メニューの制御処理"
    ''' <summary>
    ''' 制限設定メニューの制御を行う
    ''' </summary>
    ''' <param name="frmDeviceView">メイン画面</param>
    ''' <param name="objCurrentFunction">現在のファンクションノード</param>
    Private Shared Function SetLimitSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType) As Boolean

        'ファンクション単位の制御を行う
        With frmDeviceView
            ' The limit-setting sub-items split by node: the track item on the account node and
            ' the user item on the user node. Every other node disables both, so the parent
            ' returned here is off.
            Select Case objCurrentFunction
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuSettingLimitTrack.Enabled = True
                    .mnuSettingLimitUser.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
                    .mnuSettingLimitTrack.Enabled = False
                    .mnuSettingLimitUser.Enabled = True
                Case Else
                    .mnuSettingLimitTrack.Enabled = False
                    .mnuSettingLimitUser.Enabled = False
            End Select

            Return .mnuSettingLimitTrack.Enabled Or _
                   .mnuSettingLimitUser.Enabled
        End With

    End Function

    ''' <summary>
    ''' カウンタクリアメニューの制御を行う
    ''' </summary>
    ''' <param name="frmDeviceView">メイン画面</param>
    ''' <param name="objCurrentFunction">現在のファンクションノード</param>
    Private Shared Function SetCounterClearEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType) As Boolean

        'ファンクション単位の制御を行う
        With frmDeviceView
            ' Counter clear uses the same split as limit settings: the track item on the account
            ' node and the user item on the user node, with both off elsewhere.
            Select Case objCurrentFunction
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuClearCounterTrack.Enabled = True
                    .mnuClearCounterUser.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
                    .mnuClearCounterTrack.Enabled = False
                    .mnuClearCounterUser.Enabled = True
                Case Else
                    .mnuClearCounterTrack.Enabled = False
                    .mnuClearCounterUser.Enabled = False
            End Select

            Return .mnuClearCounterTrack.Enabled Or _
                   .mnuClearCounterUser.Enabled
        End With
    End Function

    ''' <summary>
    ''' 操作パネル設定メニューの制御を行う
    ''' </summary>
    ''' <param name="frmDeviceView">メイン画面</param>
    ''' <param name="objCurrentFunction">現在のファンクションノード</param>
    Private Shared Function SetAuthSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType, ByVal objDeviceData As CDeviceData) As Boolean

        ' blnEnable starts True only when no authentication setting, track, user or server setting
        ' is edited or in error. The address and admin checks that follow can only lower it.
        Dim blnEnable As Boolean
        If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
            CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
            CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
            CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
            CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
            CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
            CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
            CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
            blnEnable = False
        Else
            blnEnable = True
        End If

        ' Address collections count only when the speed dial function is loaded for the target
        ' device. If it is not loaded, their state cannot block the mode change.
        If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAbbr) Then
            If blnEnable = True AndAlso _
                 Not CAbbr.IsError(objDeviceData.Address.AbbrCollection) AndAlso _
                 Not CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) AndAlso _
                 Not CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) AndAlso _
                 Not CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) AndAlso _
                 Not CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) AndAlso _
                 Not CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                blnEnable = True
            Else
                blnEnable = False
            End If
        End If

        ' The admin function counts only when loaded. In that case the form's IsAdminModorErr flag
        ' blocks the change.
        If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAdmin) Then
            If blnEnable = True AndAlso _
                 Not frmDeviceView.IsAdminModorErr Then
                blnEnable = True
            Else
                blnEnable = False
            End If
        End If

        Dim blnEnableUserAuthAndTrack As Boolean
        ' Counter division change is possible only when the mode change is still allowed and
        ' CAuthSetting reports IsUserAuthAndTrack.
        If blnEnable = True Then
            If CAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting) Then
                blnEnableUserAuthAndTrack = True
            Else
                blnEnableUserAuthAndTrack = False
            End If
        Else
            blnEnableUserAuthAndTrack = False
        End If
        '①「ミニサーバ連携のみ設定」がされている場合
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" OrElse _
        objDeviceData.Authentication.AuthSetting.AuthMode.IsMiddleServerUse = True Then
            ' This turns off only counter division. The mode change keeps whatever blnEnable holds
            ' at this point.
            blnEnableUserAuthAndTrack = False
        End If

        'サーバ認証の場合で、MS利用が利用する場合
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" _
        AndAlso objDeviceData.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
            ' Server authentication with IsMiddleServerUse also disables the mode change. Counter
            ' division is already off here, because the block above fires whenever
            ' IsMiddleServerUse is True.
            blnEnable = False
        End If

        'デバイス+外部の場合
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            ' Counter division is always off for DeviceAndExtServer. The mode change then depends
            ' on the allocation value and the entry counts.
            blnEnableUserAuthAndTrack = False
            Dim intOutValue As Integer = 0

            ' If ExtServerAllocation does not parse as an Integer, this block leaves blnEnable as
            ' it was.
            If Integer.TryParse(objDeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation, intOutValue) Then
                ' Allocations above 998 disable the mode change outright. For example, 999 turns
                ' it off regardless of how many users or tracks exist.
                If intOutValue > 998 Then
                    blnEnable = False
                Else
                    Dim nUsers, nTracks As Integer
                    nUsers = objDeviceData.Authentication.UserCollection.GetEntryCount()
                    nTracks = objDeviceData.Authentication.TrackCollection.GetEntryCount()
                    ' Example: allocation 200 with 500 user entries and 300 track entries gives
                    ' 1000, so the change is disabled. With allocation 199 the sum is 999, so it
                    ' stays enabled.
                    If (nUsers + nTracks + intOutValue) >= 1000 Then
                        blnEnable = False
                    End If
                End If
            End If
        End If

        'ファンクション単位の制御
        With frmDeviceView
            ' Only the authentication root node uses the computed flags. The account, user and
            ' every other node disable both sub-items.
            Select Case objCurrentFunction
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthRootType
                    .mnuAuthModeChange.Enabled = blnEnable
                    .mnuAuthCounterDivisionChange.Enabled = blnEnableUserAuthAndTrack
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuAuthModeChange.Enabled = False
                    .mnuAuthCounterDivisionChange.Enabled = False
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
                    .mnuAuthModeChange.Enabled = False
                    .mnuAuthCounterDivisionChange.Enabled = False
                Case Else
                    .mnuAuthModeChange.Enabled = False
                    .mnuAuthCounterDivisionChange.Enabled = False
            End Select

            If .mnuAuthModeChange.Enabled OrElse .mnuAuthCounterDivisionChange.Enabled Then
                Return True
            Else
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' 初期設定メニューの制御を行う
    ''' </summary>
    ''' <param name="frmDeviceView">メイン画面</param>
    ''' <param name="objCurrentFunction">現在のファンクションノード</param>
    Private Shared Function SetAbbrSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType) As Boolean

        'ファンクション単位の制御を行う
        With frmDeviceView
            ' The address-clear item is enabled on the address root and on all seven address child
            ' node types, and disabled on every other node.
            Select Case objCurrentFunction
                Case _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressRootType, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressGroupType, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressProgramType, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressPageName, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressTitleType, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressTextType, _
                       CPelmeDorTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                    .mnuAddressSettingClear.Enabled = True
                Case Else
                    .mnuAddressSettingClear.Enabled = False
            End Select

            Return .mnuAddressSettingClear.Enabled
        End With

    End Function

    ''' <summary>
    ''' 一括エキスポートメニューの制御を行う
    ''' </summary>
    ''' <param name="frmDeviceView">メイン画面</param>
    Private Shared Sub EnabledFileAllExport(ByVal frmDeviceView As FDeviceView, _
                                           ByVal objDeviceData As CDeviceData, _
                                           ByVal objDeviceDataB02 As CDeviceData, _
                                           ByRef blnExport As Boolean)

        ' blnFileAllExport starts True, and every check below can only clear it. All eleven groups
        ' are tested for both error and edited state with no early exit, so one edited group, such
        ' as a single modified prefix list, is enough to block bulk export.
        Dim blnFileAllExport As Boolean = True

        If CAbbr.IsError(objDeviceData.Address.AbbrCollection) Then
            blnFileAllExport = False
        End If
        If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
            blnFileAllExport = False
        End If
        If CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) Then
            blnFileAllExport = False
        End If
        If CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) Then
            blnFileAllExport = False
        End If
        If CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
            blnFileAllExport = False
        End If
        If CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) Then
            blnFileAllExport = False
        End If
        If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
            blnFileAllExport = False
        End If
        If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) = True Then
            blnFileAllExport = False
        End If
        If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
            blnFileAllExport = False
        End If
        If CUser.IsEdited(objDeviceData.Authentication.UserCollection) = True Then
            blnFileAllExport = False
        End If
        If CAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) = True Then
            blnFileAllExport = False
        End If
        If CAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) = True Then
            blnFileAllExport = False
        End If
        If CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) = True Then
            blnFileAllExport = False
        End If
        If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) = True Then
            blnFileAllExport = False
        End If
        If CPrefixSuffix.IsPrefixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
            blnFileAllExport = False
        End If
        If CPrefixSuffix.IsPrefixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
            blnFileAllExport = False
        End If
        If CPrefixSuffix.IsSuffixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
            blnFileAllExport = False
        End If
        If CPrefixSuffix.IsSuffixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
            blnFileAllExport = False
        End If
        If CSubjectContent.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then
            blnFileAllExport = False
        End If
        ' The subject and content edited checks compare the current permanent settings against the
        ' second device data object's permanent settings. That comparison is the only reason that
        ' object is passed down from SetMenuEnabled.
        If CSubjectContent.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, _
                                           objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
            blnFileAllExport = False
        End If
        If CSubjectContent.IsSubjectError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) Then
            blnFileAllExport = False
        End If
        If CSubjectContent.IsSubjectEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, _
                                           objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
            blnFileAllExport = False
        End If

        With frmDeviceView.TargetDeviceManagementInfo
            ' Even with no errors or edits, bulk export requires both the authentication and the
            ' speed dial functions to be loaded for the target device.
            If .IsLoadFunction(CEnumDefine.EFunction.eAuth) = False OrElse _
               .IsLoadFunction(CEnumDefine.EFunction.eAbbr) = False Then
                blnFileAllExport = False
            End If
        End With
        ' The final value is written only once, so the caller's variable never sees an
        ' intermediate state.
        blnExport = blnFileAllExport
    End Sub

#End Region


    ''' <summary>
    ''' Repeats the first gating steps of SetAuthSettingEnabled: authentication, track, user and
    ''' server settings, address collections when loaded, and admin state when loaded. The
    ''' MiddleServer condition then disables restore, and there is no allocation check. The helper
    ''' writes mnuAuthRestore itself and also returns it to the caller.
    ''' </summary>
    Private Shared Function SetAuthRestoreEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CPelmeDorTypes.FunctionTreeNodeType, ByVal objDeviceData As CDeviceData) As Boolean

        Dim blnEnable As Boolean
        If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
            CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
            CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
            CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
            CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
            CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
            CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
            CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
            blnEnable = False
        Else
            blnEnable = True
        End If

        If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAbbr) Then
            If blnEnable = True AndAlso _
                 Not CAbbr.IsError(objDeviceData.Address.AbbrCollection) AndAlso _
                 Not CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) AndAlso _
                 Not CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) AndAlso _
                 Not CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) AndAlso _
                 Not CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) AndAlso _
                 Not CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                blnEnable = True
            Else
                blnEnable = False
            End If
        End If

        If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAdmin) Then
            If blnEnable = True AndAlso _
                 Not frmDeviceView.IsAdminModorErr Then
                blnEnable = True
            Else
                blnEnable = False
            End If
        End If
        '①「ミニサーバ連携のみ設定」がされている場合
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" OrElse _
        objDeviceData.Authentication.AuthSetting.AuthMode.IsMiddleServerUse = True Then
            blnEnable = False
        End If

        With frmDeviceView
            ' Restore follows blnEnable on the authentication root, account, user, server mode and
            ' server detail nodes, and is off on every other node.
            Select Case objCurrentFunction
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthRootType
                    .mnuAuthRestore.Enabled = blnEnable
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuAuthRestore.Enabled = blnEnable
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
                    .mnuAuthRestore.Enabled = blnEnable
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerType
                    .mnuAuthRestore.Enabled = blnEnable
                Case CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerDetailType
                    .mnuAuthRestore.Enabled = blnEnable
                Case Else
                    .mnuAuthRestore.Enabled = False
            End Select

            Return .mnuAuthRestore.Enabled
        End With
    End Function

    ''' <summary>
    ''' The same as EnabledICCardFileImport except that it has no HID exclusion. It requires an auth
    ''' type other than DeviceAndExtServer, card authentication, and at least one OK user from
    ''' CUser.OKDataCount.
    ''' </summary>
    Private Shared Function EnabledICCardFileImportForMifareOrTypeA(ByVal objDeviceData As CDeviceData) As Boolean
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        End If
        Dim intOKCount As Integer
        Dim blnImport As Boolean
        CUser.OKDataCount(objDeviceData.Authentication, intOKCount)
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
            If intOKCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
        Else
            blnImport = False
        End If
        Return blnImport
    End Function

End Class
End Namespace
