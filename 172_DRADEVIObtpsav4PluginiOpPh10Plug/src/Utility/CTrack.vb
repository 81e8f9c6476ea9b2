' Shared helpers for the track entries of a device's user-auth settings: checking entries, setting
' their EditFlag, counting free slots, bringing entries in from another collection or a paste, and
' building list-view columns. Validator is the core check: AllValidator, ImportDataValidator and
' callers with one entry all go through it. It runs three checks in a fixed order: the field check
' in Define.Validater, then the password rule in SecurityValidator, then IsDuplicate. A failure is
' reported in three places: the entry's EditFlag, the ByRef error resource key, and the shared
' Define.Validater error state, which later code can read to mark the failing field. Before
' validation or pasting, InitLimitValue sets limits that are switched off to "0".
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Box
Imports System.Windows.Forms

Namespace Utility
''' <summary>
''' All members are Shared and the class holds no state of its own; the constants are its only
''' fields.
''' </summary>
Public Class CTrack
#Region "Public Constant strings"
    'Track
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    ''' <summary>
    ''' The SUBITEM_ values are the column ids that CreateListColumns gives each CListColumn. The
    ''' order in which columns are added is not their numeric order: in password mode
    ''' SUBITEM_PASSWORD (9) is added second, before SUBITEM_NAME (1).
    ''' </summary>
    Public Const SUBITEM_NAME As Integer = 1
    Public Const SUBITEM_PRINT_ENABLED As Integer = 2
    Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 3
    Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 4
    Public Const SUBITEM_ENABLED_BW_SEND As Integer = 5
    Public Const SUBITEM_TOTAL_LIMIT As Integer = 6
    Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 7
    Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 8
    Public Const SUBITEM_PASSWORD As Integer = 9
    Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 10
#End Region
#Region "Public Shared Methods"

    ''' <summary>
    '''  バリデータ（一括）
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <param name="objSecurity"></param>
    ''' <param name="objTrackInfo"></param>
    ''' <param name="intListIndex"></param>
    ''' <param name="objTrackCollection"></param>
    ''' <param name="strErrorResource"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Validator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                               ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                               ByRef objTrackInfo As Device.UserAuth.CTrackInfo, _
                                               ByVal intListIndex As Integer, _
                                               ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                               ByRef strErrorResource As String) As Boolean
        ' Cleared first, so a call that passes returns an empty resource key and never a key left
        ' over from an earlier call.
        strErrorResource = ""
        '入力チェック
        If Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) = False Then
            ' If the field check fails, the entry is marked NotRegistered. The resource key is
            ' built from the status and format pattern that Validater.Execute has just stored, so
            ' this must follow Execute directly.
            objTrackInfo.EditFlag = EEditFlag.NotRegistered
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        'パスワード合意チェック
        If SecurityValidator(objTrackInfo, objSecurity) = False Then
            ' Stores the failing field in the shared Validater state so the caller can point at
            ' the password field. Unlike the field check, no ErrorStatus is built here; the fixed
            ' key below is used instead.
            Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
            objTrackInfo.EditFlag = EEditFlag.NotRegistered
            ' A fixed resource key, not one derived from Validater, because this rule lives in
            ' SecurityValidator and not in the field check.
            strErrorResource = "Error_PasswordAgreement"
            Return False
        End If
        ' Reached only when the field and password checks pass. intListIndex is the entry's own
        ' position, so IsDuplicate skips it and does not match the entry against itself. The track
        ' type chooses whether passwords or names are compared.
        If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) = True Then
            ' A duplicate gets OnErrorDuplicate rather than NotRegistered, so it can be told apart
            ' from an entry that failed a field check.
            objTrackInfo.EditFlag = EEditFlag.OnErrorDuplicate
            If objAuthSetting.TrackMode.TrackType = "Password" Then
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                strErrorResource = "ValidateError_PasswordDuplicated"
            Else
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                strErrorResource = "ValidateError_TrackNameDuplicated"
            End If
            Return False
        End If
        ' When every check passes, the EditFlag is left as it was; AllValidator sets the final
        ' flag itself.
        Return True
    End Function

    ''' <summary>
    ''' Import専用Validater
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <param name="objSecurity"></param>
    ''' <param name="objTrackCollection"></param>
    ''' <remarks></remarks>
    Public Shared Sub ImportDataValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                          ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                          ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection)
        ' Only entries flagged Appended are checked. The Boolean result is discarded, so a failure
        ' shows only through the EditFlag that Validator sets (NotRegistered or OnErrorDuplicate).
        Dim strErrorResource As String = ""
        ' Counts the position of each entry in the collection, so it can be passed to Validator as
        ' the index of the entry to skip.
        Dim index As Integer = 0
        '状態チェック
        For Each objTrackInfo As Device.UserAuth.CTrackInfo In objTrackCollection
            ' Entries with any flag other than Appended pass without a check and keep their flag.
            Select Case objTrackInfo.EditFlag
                Case EEditFlag.Appended   '追加項目の場合
                    'データ（上限）がnothingの場合はデータを再セット
                    If Not objTrackInfo Is Nothing Then
                        ' Turns off-limits to "0" before validation, so an unused limit value
                        ' cannot fail the field check.
                        InitLimitValue(objTrackInfo.TrackSetting)
                    End If
                    '項目のチェック
                    Validator(objAuthSetting, objSecurity, objTrackInfo, index, objTrackCollection, strErrorResource)
            End Select
            ' Advanced for every entry, not just Appended ones, so index stays equal to the entry's
            ' position and IsDuplicate skips the right one.
            index += 1
        Next
    End Sub
    ''' <summary>
    ''' Validates every entry not flagged Deleted and then sets its EditFlag again. An entry past the
    ''' end of the original collection becomes Appended. Any other entry is compared with the original at
    ''' the same index and becomes Registered or Modified. This relies on both collections keeping the
    ''' same positions. When validation fails, the flag Validator set stays.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                   ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                   ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                   ByVal objOriginalTrackCollection As Device.UserAuth.CTrackInfoCollection)
        ' Only one error key is kept for the whole loop, and each Validator call overwrites it.
        ' The caller learns which entries failed only from their EditFlags.
        Dim strErrorResource As String = ""
        Dim intIndex As Integer = 0
        With objTrackCollection
            For intIndex = 0 To .Count - 1
                'データ（上限）がnothingの場合はデータを再セット
                If Not .Item(intIndex) Is Nothing Then
                    ' Runs before the Deleted check, so limits of deleted entries are reset as
                    ' well.
                    InitLimitValue(.Item(intIndex).TrackSetting)
                End If
                '状態チェック
                Select Case .Item(intIndex).EditFlag
                    ' Deleted entries keep their Deleted flag and are not validated. IsDuplicate
                    ' also ignores them when other entries are compared.
                    Case EEditFlag.Deleted    '削除項目の場合　Validationを通さない
                    Case Else
                        ' The entry's own index is passed, so IsDuplicate skips it. A failure
                        ' leaves the NotRegistered or OnErrorDuplicate flag that Validator set,
                        ' and the branch below is skipped.
                        If Validator(objAuthSetting, objSecurity, .Item(intIndex), intIndex, objTrackCollection, strErrorResource) = True Then
                            ' With 3 original entries, indexes 3 and above are new and become Appended.
                            If intIndex > objOriginalTrackCollection.Count - 1 Then
                                .Item(intIndex).EditFlag = EEditFlag.Appended
                            Else
                                ' CTrackInfo.Equals decides between Registered and Modified. If it
                                ' reports the entry as unchanged from the original at the same
                                ' position, a previously modified entry can return to Registered.
                                If .Item(intIndex).Equals(objOriginalTrackCollection.Item(intIndex)) = True Then
                                    .Item(intIndex).EditFlag = EEditFlag.Registered
                                Else
                                    .Item(intIndex).EditFlag = EEditFlag.Modified
                                End If
                            End If
                        End If
                End Select
            Next
        End With
    End Sub

    ''' <summary>
    ''' 重複チェック
    ''' </summary>
    ''' <param name="objTrackInfo"></param>
    ''' <param name="intListIndex"></param>
    ''' <param name="objTrackDataCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsDuplicate(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, ByVal intListIndex As Integer, ByVal objTrackDataCollection As Device.UserAuth.CTrackInfoCollection, ByVal strTrackType As String) As Boolean
        ' Stays False unless a matching live entry is found. The loop stops at the first match, so
        ' the result does not say how many duplicates there are.
        Dim Ret As Boolean = False
        With objTrackDataCollection
            Dim Index As Integer
            For Index = 0 To .Count - 1
                ' Passing -1, as GetPasteEnableData does, skips no position, so every entry is
                ' compared.
                If Index <> intListIndex Then
                    ' Deleted entries never count as duplicates, so their password or name can be
                    ' used again.
                    If CType(.Item(Index), Device.UserAuth.CTrackInfo).IsDeleted = False Then
                        If strTrackType = "Password" Then
                            ' In Password mode another entry with a blank password is skipped, so
                            ' a blank password never matches. For example, passwords ["", "p1",
                            ' "p2"] checked with "p2" at index 0: index 1 differs and is skipped,
                            ' index 2 matches, and the result is True.
                            If CType(.Item(Index), Device.UserAuth.CTrackInfo).TrackSetting.TrackPassword = "" OrElse CType(.Item(Index), Device.UserAuth.CTrackInfo).TrackSetting.TrackPassword <> objTrackInfo.TrackSetting.TrackPassword Then
                                'ブランクの場合はチェックを飛ばす
                                Continue For
                            Else
                                Ret = True
                                Exit For
                            End If
                            '名前の重複チェック
                        Else
                            ' In any other mode names are compared, and a blank name on the other
                            ' entry never matches. For example, names ["A", "B", "A"] checked at
                            ' index 2 with "A": index 0 matches, and the result is True.
                            If CType(.Item(Index), Device.UserAuth.CTrackInfo).TrackSetting.TrackName <> "" AndAlso CType(.Item(Index), Device.UserAuth.CTrackInfo).TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                Ret = True
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        End With
        Return Ret
    End Function

    ''' <summary>
    ''' Auth(Track)数値取得
    ''' </summary>
    ''' <param name="objAuthentication"></param>
    ''' <param name="intMaxCount"></param>
    ''' <param name="intEntryCount"></param>
    ''' <param name="intEmptyCount"></param>
    ''' <param name="intErrorCount"></param>
    ''' <remarks></remarks>
    Public Shared Sub DataCount(ByVal objAuthentication As Device.CAuthentication, _
                                ByRef intMaxCount As Integer, _
                                ByRef intEntryCount As Integer, _
                                ByRef intEmptyCount As Integer, _
                                ByRef intErrorCount As Integer)
        ' The entry and error counts are worked out fresh from the collection. The empty count is
        ' derived from them once the loop ends.
        intMaxCount = GetMaxCount(objAuthentication)
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0
        For Each objTrack As Device.UserAuth.CTrackInfo In objAuthentication.TrackCollection
            With objTrack
                ' IsEntry and IsError are counted on their own, so an entry for which both are
                ' True is counted twice.
                If .IsEntry = True Then intEntryCount += 1
                If .IsError = True Then intErrorCount += 1
            End With
        Next
        ' Free slots are capacity minus used and failed entries. For example, max 100 with 30
        ' entries and 2 errors gives 68. Nothing here limits the result to zero or more.
        intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
    End Sub

    ''' <summary>
    ''' Track capacity depends on both modes. Slots taken by assigned auth users come out of the
    ''' device's MaxEntry.
    ''' </summary>
    Public Shared Function GetMaxCount(ByVal objAuthentication As Device.CAuthentication) As Integer
        Dim intMaxCount As Integer = 0
        Dim intEntryTrackNumber As Integer
        Dim intMaxEtryNumber As Integer
        With objAuthentication.AuthSetting
            ' With both auth and track turned off, there is no room for tracks at all.
            If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                intMaxCount = 0
            ElseIf .AuthMode.AuthType = "None" Then
                ' With auth off but tracks on, tracks can use the whole MaxEntry capacity.
                intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
            ElseIf .TrackMode.TrackType = "None" Then
                ' With tracks off, the capacity is 0 whatever the auth mode.
                intMaxCount = 0
            Else
                intEntryTrackNumber = CInt(.AuthMode.AssignedAuthUser)
                intMaxEtryNumber = CInt(objAuthentication.AuthCapability.MaxEntry)
                ' With both on, the capacity is what auth users leave over. For example, MaxEntry
                ' 1000 with 200 assigned users gives 800.
                intMaxCount = intMaxEtryNumber - intEntryTrackNumber
            End If
        End With
        Return intMaxCount
    End Function
    ''' <summary>
    ''' 編集チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsEdited(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
        ' Defers to the collection's own IsEdited; nothing is checked here.
        Return objTrackCollection.IsEdited
    End Function

    ''' <summary>
    ''' エラーチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsError(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
        ' Defers to the collection's own IsError, not to the EditFlags set by Validator.
        Return objTrackCollection.IsError
    End Function

    ''' <summary>
    ''' Device情報からAuth(Track)情報のコレクションへコピー
    ''' </summary>
    ''' <param name="objFromData"></param>
    ''' <param name="objToData"></param>
    ''' <remarks></remarks>
    Public Overloads Shared Function AuthTrack(ByVal objFromData As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                    ByVal objToData As Device.UserAuth.CTrackInfoCollection, _
                                    ByVal blnDoEnableInit As Boolean) As Integer
        ' Builds new entries converted from the v2 data, each flagged Appended. The return value always
        ' equals objFromData.Count.
        Dim intCount As Integer = 0
        ' Each v2 entry becomes a new v4 CTrackInfo marked Appended. Only TrackSetting is
        ' converted, so the new entry's TrackCounter keeps whatever default the new object has.
        For index As Integer = 0 To objFromData.Count - 1
            Dim objWidgetTrackData As New Device.UserAuth.CTrackInfo
            objWidgetTrackData.EditFlag = EEditFlag.Appended
            v4.DataConvertV40.UnityToUnity.V20toV40.UserAuth.CTrack.ConvertTrackSetting(objFromData.Item(index).TrackSetting, objWidgetTrackData.TrackSetting)
            ' When asked, the black-and-white print, color print and color send permissions are
            ' forced on, replacing the converted values.
            If blnDoEnableInit = True Then
                With objWidgetTrackData.TrackSetting
                    .BwPrint.IsPrint = True
                    .ColorPrint.IsPrint = True
                    .ColorSend.IsSend = True
                End With
            End If
            objToData.Add(objWidgetTrackData)
            intCount += 1
        Next
        ' Nothing is filtered out, so the return value always equals objFromData.Count.
        Return intCount
    End Function

    ''' <summary>
    ''' Device情報からAuth(Track)Counter情報のコレクションへコピー
    ''' </summary>
    ''' <param name="objFromData"></param>
    ''' <param name="objToData"></param>
    ''' <remarks></remarks>
    Public Overloads Shared Function AuthTrack(ByVal objFromData As Device.UserAuth.CTrackInfoCollection, _
                                   ByVal objToData As Device.UserAuth.CTrackInfoCollection, _
                                   ByVal blnDoEnableInit As Boolean) As Integer
        Dim intCount As Integer = 0
        For index As Integer = 0 To objFromData.Count - 1
            ' Unlike the v2 overload, this one changes the source entries themselves and then adds
            ' them. The caller's objFromData is marked Appended as well.
            objFromData.Item(index).EditFlag = EEditFlag.Appended
            ' The two branches exclude each other. With blnDoEnableInit the permissions are forced
            ' on and the counters are kept. Without it the permissions stay as they were and every
            ' counter is reset.
            If blnDoEnableInit = True Then
                With objFromData.Item(index).TrackSetting
                    .BwPrint.IsPrint = True
                    .ColorPrint.IsPrint = True
                    .ColorSend.IsSend = True
                End With
            Else
                ' Each counter in all five counter lists is set to the string "0". Counter values
                ' are kept as strings.
                Dim objTrackCountre As Device.UserAuth.Parameter.CTrackCounter = objFromData.Item(index).TrackCounter
                For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In objTrackCountre.CopyCounterList
                    objTypeCounter.Count = "0"
                Next
                For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In objTrackCountre.PrintCounterList
                    objTypeCounter.Count = "0"
                Next
                For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In objTrackCountre.ScanFaxCounterList
                    objTypeCounter.Count = "0"
                Next
                For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In objTrackCountre.TotalCounterList
                    objTypeCounter.Count = "0"
                Next
                For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In objTrackCountre.TotalSizeCounterList
                    objTypeCounter.Count = "0"
                Next
            End If
            ' The same item that was changed above is added to objToData.
            objToData.Add(objFromData.Item(index))
            intCount += 1
        Next
        Return intCount
    End Function
    ''' <summary>
    ''' Wraps DataCount and throws away the max, entry and error counts, keeping only the free
    ''' slots.
    ''' </summary>
    Public Shared Function GetEmptyCount(ByVal objAuthentication As Device.CAuthentication) As Integer
        Dim intMaxCount As Integer
        Dim intEntryCount As Integer
        Dim intEmptyCount As Integer
        Dim intErrorCount As Integer
        DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
        Return intEmptyCount
    End Function

    ''' <summary>
    ''' The column order here is the display order, since ResetListColumns adds the columns in
    ''' collection order. In password mode both a password column and a name column are added, and
    ''' the name column gets the TrackInfo header. In any other mode only the name column is added,
    ''' with the TrackName header.
    ''' </summary>
    Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean) As MainControl.CListView.CListColumnCollection
        Dim Ret As New MainControl.CListView.CListColumnCollection
        With Ret
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, _
                                                       Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                       65, _
                                                       HorizontalAlignment.Left, _
                                                       True))
            If isTrackTypePassword = True Then
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, _
                                                          Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), _
                                                          90, _
                                                          HorizontalAlignment.Left, _
                                                          True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                       Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), _
                                       90, _
                                       HorizontalAlignment.Left, _
                                       True))
            Else
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                       Library.CResource.GetResource("ListColumn_TrackName", "", ""), _
                                       90, _
                                       HorizontalAlignment.Left, _
                                       True))
            End If
            ' A width of -2 is passed here, while the other columns get fixed widths of 65 or 90.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, _
                                                       Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), _
                                                       -2, _
                                                       HorizontalAlignment.Left, _
                                                       True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, _
                                                       Library.CResource.GetResource("EnableColorPrint", "", ""), _
                                                       90, _
                                                       HorizontalAlignment.Center, _
                                                       False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, _
                                                       Library.CResource.GetResource("EnableBwPrint", "", ""), _
                                                       90, _
                                                       HorizontalAlignment.Center, _
                                                       False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, _
                                                       Library.CResource.GetResource("EnableColorSend", "", ""), _
                                                       90, _
                                                       HorizontalAlignment.Center, _
                                                       False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, _
                                                       Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), _
                                                       90, _
                                                       HorizontalAlignment.Right, _
                                                       True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, _
                                       Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), _
                                       90, _
                                       HorizontalAlignment.Right, _
                                       True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, _
                                       Library.CResource.GetResource("ListColumn_BwLimit", "", ""), _
                                       90, _
                                       HorizontalAlignment.Right, _
                                       True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, _
                                       Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), _
                                       90, _
                                       HorizontalAlignment.Left, _
                                       True))
        End With
        Return Ret
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' ListView.Clear removes all columns as well as all items, so the list is rebuilt from
            ' scratch with the new columns. Any rows must be filled in again afterwards.
            .Clear()
            ' カラムの幅を調整する
            For Each column As MainControl.CListView.CListColumn In objListColumnCollection
                ' Each CListColumn adds itself to the view's column collection.
                column.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' The password rule applies only when the security level is high or password agreement is
    ''' turned on. Otherwise any password, even a blank one, passes.
    ''' </summary>
    Public Shared Function SecurityValidator(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity) As Boolean
        'パスワードが選択されている場合
        If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
            Dim Password As String = objTrackInfo.TrackSetting.TrackPassword
            If CTrack.PasswordAgreementOk(Password) = False Then
                Return False
            End If
        End If
        Return True
    End Function


    Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
        ' A missing password fails, the same as a short one.
        If _Password Is Nothing Then
            Return False
        End If
        ' パスワードが最小文字数（８文字）を満たしているかを確認する
        If _Password.Length < 8 Then
            ' At least 8 characters are required: "abc1234" (7) fails and "abc12345" passes.
            Return False
        End If
        'すべてのパスワードが同じ文字の場合はエラー
        Dim chengeChar As Char = _Password.Chars(0)
        ' A password made of one repeated character fails. For example, "aaaaaaaa" fails and
        ' "aaaaaaab" passes. The comparison is exact, so "aAaAaAaA" passes.
        If _Password.Equals(New String(chengeChar, _Password.Length)) Then
            Return False
        End If
        Return True
    End Function

    Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                              ByVal objClipTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                              ByVal objMyDeviceInfo As CDevice, _
                                              ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) _
                                              As Device.UserAuth.CTrackInfoCollection

        ' Collects only the clipboard entries that can be pasted; the clipboard collection itself
        ' is not changed.
        Dim objRetCollection As New Device.UserAuth.CTrackInfoCollection

        For Each objClipTrackInfo As Device.UserAuth.CTrackInfo In objClipTrackCollection
            '重複チェック
            If IsDuplicate(objClipTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) = True Then Continue For
            'PASTEされるアイテムを作成
            Dim objPasteTrackInfo As Device.UserAuth.CTrackInfo = PasteItem(objClipTrackInfo)
            '上限値が"無効"の場合、上限値を初期値にする
            InitLimitValue(objPasteTrackInfo.TrackSetting)
            'コレクションに格納
            If objPasteTrackInfo Is Nothing = False Then
                objRetCollection.Add(objPasteTrackInfo)
            End If
        Next
        Return objRetCollection

    End Function

    ''' <summary>
    ''' PASTEされるアイテムを作成
    ''' </summary>
    ''' <param name="objClipTrackInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function PasteItem(ByVal objClipTrackInfo As Device.UserAuth.CTrackInfo) As Device.UserAuth.CTrackInfo
        ' Builds a new entry from the clipboard one. TrackSetting comes through Copy. Only TrackID
        ' and TrackType are copied into the counter, so the other counter values are those of a
        ' new CTrackInfo.
        Dim objPasteTrackInfo As New Device.UserAuth.CTrackInfo
        With objPasteTrackInfo
            .TrackSetting = objClipTrackInfo.TrackSetting.Copy
            With .TrackCounter
                .TrackID = objClipTrackInfo.TrackCounter.TrackID
                .TrackType = objClipTrackInfo.TrackCounter.TrackType
            End With
            ' The EditFlag is carried over as it is, so the caller decides the flag that pasted
            ' entries end up with.
            .EditFlag = objClipTrackInfo.EditFlag    '指定は必須
            .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
        End With
        Return objPasteTrackInfo
    End Function
    ''' <summary>
    ''' 上限値が"無効"の場合、上限値を初期値にする
    ''' </summary>
    ''' <param name="objTrackSetting"></param>
    ''' <remarks></remarks>
    Private Shared Sub InitLimitValue(ByRef objTrackSetting As Device.UserAuth.Parameter.CTrackSetting)
        ' Only limits that are switched off are set to "0", and limits that are on keep their
        ' values. The same rule is applied to all four limits: total, color, black-and-white and
        ' box number.
        With objTrackSetting
            If .TotalPrint.IsLimitOn = False Then
                .TotalPrint.Limit = "0"
            End If
            If .ColorPrint.IsLimitOn = False Then
                .ColorPrint.Limit = "0"
            End If
            If .BwPrint.IsLimitOn = False Then
                .BwPrint.Limit = "0"
            End If
            If .BoxNumberLimit.IsLimitOn = False Then
                .BoxNumberLimit.Limit = "0"
            End If
        End With
    End Sub

    ''' <summary>
    ''' PASTEによるStatus変化で初期値が登録された時の対応
    ''' </summary>
    ''' <param name="objTruck"></param>
    ''' <remarks>過去の単独デバイス不具合666と668とその他対応</remarks>
    Public Shared Sub SettingDefaultCollection(ByVal objTruck As Device.UserAuth.CTrackInfoCollection)
        ' Unlike InitLimitValue, this ignores IsLimitOn and replaces any limit that is not
        ' numeric, including an empty string, with "0".
        For Each objData As Device.UserAuth.CTrackInfo In objTruck
            ' A Nothing entry ends the whole loop with Return, so entries after it are left
            ' unchecked.
            If objData Is Nothing Then Return
            With objData.TrackSetting
                If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"
            End With
        Next
    End Sub

    ''' <summary>
    ''' Counts the boxes owned by the given track. Only boxes whose attribute is Group,
    ''' GroupAndPrivate or GroupAndPublic are counted; other attributes are ignored even if their
    ''' TrackID matches.
    ''' </summary>
    Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As CUserBoxList) As Integer
        Dim intTrackInBoxCount As Integer = 0
        For Each objBoxInfo As Device.Box.CBoxInfo In objUserBoxList
            With objBoxInfo
                If .ComInf.BoxAttribute.Attribute = "Group" Or _
                    .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" Or _
                   .ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then
                    ' The track ID must match exactly as a string, so an empty strTrackID counts
                    ' group boxes whose TrackID is empty.
                    If .TrackID = strTrackID Then
                        intTrackInBoxCount += 1
                    End If
                End If
            End With
        Next
        Return intTrackInBoxCount
    End Function

#End Region

End Class
End Namespace
