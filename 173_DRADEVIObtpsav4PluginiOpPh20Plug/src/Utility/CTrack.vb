' Supports the track-entry list: it validates entries, counts free slots, converts or pastes
' entries into a collection and builds the list's columns. Validator checks one entry in a fixed
' chain: field rules through Define.Validater, then SecurityValidator's password rule, then
' IsDuplicate's key clash check. It records any failure in the entry's EditFlag and in Validater's
' ErrorItem_TRACK_SETTING. ImportDataValidator and AllValidator run that chain over a collection,
' and each first calls InitLimitValue so that switched-off limits read "0". GetMaxCount feeds
' DataCount, which GetEmptyCount wraps, while the AuthTrack overloads and
' GetPasteEnableData/PasteItem add entries marked Appended or carrying their clipboard flag.
' CreateListColumns and ResetListColumns rebuild a ListView's columns, keyed by the SUBITEM_
' constants.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl.CListView

Namespace Utility
    Public Class CTrack
        '-----------------------------------------------------------
        '   Define Sub Item Index
        '-----------------------------------------------------------
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' The SUBITEM_ constants are the sub-item indexes that CreateListColumns passes to each
        ''' CListColumn. They give a column its identity, not its position, so in password mode
        ''' SUBITEM_PASSWORD (9) is placed second although it is the highest index.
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

        '-----------------------------------------------------------
        '   Validate
        '-----------------------------------------------------------
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
                                         , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
                                         , ByRef objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo _
                                         , ByVal intListIndex As Integer _
                                         , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                         , ByRef strErrorResource As String) As Boolean

            ' Checks one entry in a fixed order and stops at the first failure. On failure it sets
            ' EditFlag to OnError or OnErrorDuplicate and returns a resource key in
            ' strErrorResource. On success it returns True with the key cleared here and leaves
            ' EditFlag for the caller to set, as AllValidator does.
            strErrorResource = ""

            ' Execute reports why it failed through Validater's ErrorStatus and
            ' ErrorFormatPatternValue, which CValidateError turns into the resource key handed
            ' back to the caller.
            If Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then
                objTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' The password rule applies only when the security setting asks for it (see
            ' SecurityValidator). A failure points the error item at the password field and uses
            ' the fixed key "Error_PasswordAgreement".
            If Not SecurityValidator(objTrackInfo, objSecurity) Then
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            ' The track type picks the key field: "Password" compares passwords and any other
            ' value compares names. intListIndex lets IsDuplicate skip this entry's own slot, and
            ' the error item and resource key below follow the same field choice.
            If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
                objTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"
                Else
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"
                End If
                Return False
            End If

            Return True
        End Function

        '-----------------------------------------------------------
        '   Import Data Validate
        '-----------------------------------------------------------
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
                                              , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
                                              , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection)
            Dim intListIndex As Integer
            Dim strErrorResource As String
            Dim objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo

            ' Only entries flagged Appended, the ones just brought in, are normalised and
            ' validated; other entries are left as they are. The Validator result and
            ' strErrorResource are discarded, so the outcome survives only in each entry's
            ' EditFlag.
            strErrorResource = ""
            intListIndex = 0

            For Each objTrackInfo In objTrackCollection
                With objTrackInfo
                    '変換した値で上書き
                    If .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        If Not objTrackInfo Is Nothing Then
                            With objTrackInfo
                                ' Switched-off limits are set to "0" before validation, so the
                                ' entry is checked with its limits normalised.
                                InitLimitValue(.TrackSetting)
                            End With
                        End If

                        Validator(objAuthSetting, objSecurity, objTrackInfo, intListIndex, objTrackCollection, strErrorResource)
                    End If
                End With

                ' Incremented for every entry, including the ones skipped above, so it always
                ' equals the entry's position in the collection, which IsDuplicate needs in order
                ' to skip the entry itself.
                intListIndex += 1
            Next
        End Sub

        '-----------------------------------------------------------
        '   All Validate
        '-----------------------------------------------------------
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
                                       , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
                                       , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                       , ByVal objOriginalTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection)
            Dim intListIndex As Integer
            Dim strErrorResource As String

            ' Re-validates the whole collection and, for entries that pass, recomputes EditFlag by
            ' comparing position by position with objOriginalTrackCollection. Example: with 3
            ' original entries, a passing entry at index 4 becomes Appended. A passing entry at
            ' index 1 that Equals original item 1 becomes Registered, otherwise Modified. Entries
            ' that fail keep the error flag Validator set.
            strErrorResource = ""
            intListIndex = 0
            With objTrackCollection
                For intListIndex = 0 To .Count - 1
                    '変換した値で上書き
                    If Not .Item(intListIndex) Is Nothing Then
                        With .Item(intListIndex)
                            ' Every non-Nothing entry is normalised, Deleted ones included, before
                            ' the flag checks below.
                            InitLimitValue(.TrackSetting)
                        End With
                    End If

                    ' Deleted entries are neither validated nor reflagged, so they keep the
                    ' Deleted flag.
                    If .Item(intListIndex).EditFlag <> DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        If Validator(objAuthSetting, objSecurity, .Item(intListIndex), intListIndex, objTrackCollection, strErrorResource) Then
                            ' Positions past the end of the original collection exist only in the
                            ' edited list, so they count as newly added.
                            If intListIndex > objOriginalTrackCollection.Count - 1 Then
                                .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                            Else
                                ' The comparison is positional and relies on CTrackInfo.Equals, so
                                ' each entry is compared only with the original entry at the same
                                ' index.
                                If .Item(intListIndex).Equals(objOriginalTrackCollection.Item(intListIndex)) Then
                                    .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                Else
                                    .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                End If
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        '-----------------------------------------------------------
        '   Is Duplicate 重複チェック
        '-----------------------------------------------------------
        Public Shared Function IsDuplicate(ByVal objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo _
                                           , ByVal intListIndex As Integer _
                                           , ByVal objTrackDataCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                           , ByVal strTrackType As String) As Boolean
            ' Scans the collection for another non-deleted entry whose key equals the candidate's
            ' key and stops at the first hit. Passing -1, as GetPasteEnableData does, skips no
            ' slot because indexes start at 0. Example: type "Password" with passwords "p1", "",
            ' "p2". Candidate "p2" at index 0 matches index 2 and returns True, while the same
            ' candidate at index 2 skips itself and returns False.
            Dim result As Boolean = False
            Dim intNum As Integer

            With objTrackDataCollection
                For intNum = 0 To .Count - 1
                    With .Item(intNum)
                        ' This skip is what stops an entry that is validated in place from
                        ' matching itself.
                        If intNum = intListIndex Then Continue For
                        If .IsDeleted Then Continue For

                        If strTrackType = "Password" Then
                            ' An entry with an empty password never counts as a match, so several
                            ' entries without a password do not clash with each other. The same
                            ' holds for empty names below.
                            If .TrackSetting.TrackPassword = "" Then
                                Continue For
                            End If
                            If .TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                result = True
                                Exit For
                            End If
                        Else
                            ' Reached for any track type other than "Password", so the name is the
                            ' key in every other mode.
                            If .TrackSetting.TrackName = "" Then
                                Continue For
                            End If
                            If .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                result = True
                                Exit For
                            End If
                        End If
                    End With
                Next
            End With

            Return result
        End Function

        '-----------------------------------------------------------
        '   Data Count
        '-----------------------------------------------------------
        Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication _
                                    , ByRef intMaxCount As Integer _
                                    , ByRef intEntryCount As Integer _
                                    , ByRef intEmptyCount As Integer _
                                    , ByRef intErrorCount As Integer)
            Dim objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo

            ' The maximum comes from GetMaxCount, and the entry and error counts come from each
            ' entry's own IsEntry and IsError.
            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objTrackInfo In objAuthentication.TrackCollection
                With objTrackInfo
                    If .IsEntry() Then intEntryCount += 1
                    If .IsError() Then intErrorCount += 1
                End With
            Next

            ' The empty count is what remains of the maximum; for example, a maximum of 800 with
            ' 10 entries and 2 errors gives 800 - 12 = 788.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

        '-----------------------------------------------------------
        '   Get Max Count
        '-----------------------------------------------------------
        Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication) As Integer
            ' Derives capacity from the auth and track modes. No authentication and no tracking
            ' gives 0, and tracking without authentication gives the device's MaxEntry.
            ' Authentication without tracking gives 0, and with both the slots already assigned to
            ' auth users are subtracted from MaxEntry.
            Dim intMaxCount As Integer = 0
            Dim intAuthUserCount As Integer
            Dim intMaxAuthUserCount As Integer

            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
                ElseIf .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                Else
                    intAuthUserCount = CInt(.AuthMode.AssignedAuthUser)
                    intMaxAuthUserCount = CInt(objAuthentication.AuthCapability.MaxEntry)
                    ' Example: MaxEntry 1000 and AssignedAuthUser 200 leave 1000 - 200 = 800 track
                    ' slots.
                    intMaxCount = intMaxAuthUserCount - intAuthUserCount
                End If
            End With

            Return intMaxCount
        End Function

        '-----------------------------------------------------------
        '   Return true if TrackCollection has edited data.
        '-----------------------------------------------------------
        Public Shared Function IsEdited(ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsEdited
        End Function

        '-----------------------------------------------------------
        '   Return true if TrackCollection has error data.
        '-----------------------------------------------------------
        Public Shared Function IsError(ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsError
        End Function

        '-----------------------------------------------------------
        '   Convert Data
        '-----------------------------------------------------------
        Public Overloads Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                    , ByVal objToData As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                    , ByVal blnDoEnableInit As Boolean) As Integer
            ' Converts each entry of the older collection type into a new V34 entry, appends it to
            ' objToData and returns the number added. ConvertTrackSetting fills only TrackSetting,
            ' so the counters stay as a new CTrackInfo creates them.
            Dim intCount As Integer = 0
            Dim i As Integer
            Dim objTrackInf As DataObjectV34.Device.UserAuth.CTrackInfo

            For i = 0 To objFromData.Count - 1
                objTrackInf = New DataObjectV34.Device.UserAuth.CTrackInfo

                ' Marking the entry Appended makes ImportDataValidator pick it up and lets later
                ' flag logic treat it as new.
                objTrackInf.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended

                DataConvertV34.UnityToUnity.V20toV34.UserAuth.CTrack.ConvertTrackSetting(objFromData.Item(i).TrackSetting, objTrackInf.TrackSetting)

                ' When blnDoEnableInit is set, colour print, black-and-white print and colour send
                ' are switched on whatever the converted values were.
                If blnDoEnableInit Then
                    With objTrackInf.TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If

                ' intCount rises once per added entry, so the result equals objFromData.Count.
                objToData.Add(objTrackInf)

                intCount += 1
            Next

            Return intCount
        End Function

        '-----------------------------------------------------------
        '   Convert Data
        '-----------------------------------------------------------
        Public Overloads Shared Function AuthTrack(ByVal objFromData As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                    , ByVal objToData As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                    , ByVal blnDoEnableInit As Boolean) As Integer
            ' Adds entries of the same type: each objFromData.Item(i) is flagged Appended and
            ' adjusted, then that item is passed to objToData.Add. The changes are made through
            ' objFromData.Item(i) before the add.
            Dim intCount As Integer = 0
            Dim i As Integer
            Dim objCounter As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Dim objTrackCounter As DataObjectV34.Device.UserAuth.Parameter.CTrackCounter

            For i = 0 To objFromData.Count - 1
                objFromData.Item(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended

                ' The two modes are exclusive. With blnDoEnableInit, the three functions are
                ' switched on and the counters are kept. Without it, the functions are kept and
                ' every counter in the five counter lists is reset to "0".
                If blnDoEnableInit Then
                    With objFromData.Item(i).TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                Else
                    objTrackCounter = objFromData.Item(i).TrackCounter
                    For Each objCounter In objTrackCounter.CopyCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter In objTrackCounter.PrintCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter In objTrackCounter.ScanFaxCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter In objTrackCounter.TotalCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter In objTrackCounter.TotalSizeCounterList
                        objCounter.Count = "0"
                    Next
                    objTrackCounter = Nothing
                End If

                objToData.Add(objFromData.Item(i))

                intCount += 1
            Next

            Return intCount
        End Function

        '-----------------------------------------------------------
        '   Get Empty Count
        '-----------------------------------------------------------
        Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication) As Integer
            Dim intMaxCount As Integer
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intErrorCount As Integer

            ' Only the empty count from DataCount is returned; the other outputs are discarded.
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        '-----------------------------------------------------------
        '   Create List Columns
        '-----------------------------------------------------------
        ' 戻り値 : CListColumnCollection - 
        '   引数 : ByVal isTrackTypePassword As Boolean - 
        '-----------------------------------------------------------
        '       Status            -           0
        '       Password / Name   -           9 / 1
        '       Function Limit    -           2
        '           -   Color Print         3
        '           -   B/W Print           4
        '           -   Color Send          5
        '           -   Total Limit Control 6
        '           -   Color Limit Control 7
        '           -   B/W Limit Control   8
        '-----------------------------------------------------------
        Public Overloads Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean) As CListColumnCollection
            ' Builds the columns in display order: status, then password and name in password mode
            ' or the name alone otherwise. Then come the function-limit column, three centred
            ' enable columns, three right-aligned limit columns and the box-limit column. The last
            ' CListColumn argument is True for all but the three enable columns, and every header
            ' text comes from a resource key.
            Dim objListColumnCollection As New CListColumnCollection

            With objListColumnCollection
                .Add(New CListColumn(SUBITEM_EDIT_MODE _
                                     , Library.CResource.GetResource("ListColumn_Status", "", "") _
                                     , 65 _
                                     , HorizontalAlignment.Left _
                                     , True))

                If isTrackTypePassword Then
                    .Add(New CListColumn(SUBITEM_PASSWORD _
                                         , Library.CResource.GetResource("ListColumn_TrackPassword", "", "") _
                                           , 90 _
                                           , HorizontalAlignment.Left _
                                         , True))


                    ' In password mode the name column takes its header from
                    ' "ListColumn_TrackInfo" instead of "ListColumn_TrackName".
                    .Add(New CListColumn(SUBITEM_NAME _
                    , Library.CResource.GetResource("ListColumn_TrackInfo", "", "") _
                    , 90 _
                    , HorizontalAlignment.Left _
                    , True))
                Else
                    .Add(New CListColumn(SUBITEM_NAME _
                                         , Library.CResource.GetResource("ListColumn_TrackName", "", "") _
                                         , 90 _
                                         , HorizontalAlignment.Left _
                                         , True))

                End If


                .Add(New CListColumn(SUBITEM_PRINT_ENABLED _
                                     , Library.CResource.GetResource("ListColumn_FunctionLimit", "", "") _
                                     , -2 _
                                     , HorizontalAlignment.Left _
                                     , True))

                .Add(New CListColumn(SUBITEM_ENABLED_COLOR_PRINT _
                                     , Library.CResource.GetResource("EnableColorPrint", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Center _
                                     , False))

                .Add(New CListColumn(SUBITEM_ENABLED_BW_PRINT _
                                     , Library.CResource.GetResource("EnableBwPrint", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Center _
                                     , False))

                .Add(New CListColumn(SUBITEM_ENABLED_BW_SEND _
                                     , Library.CResource.GetResource("EnableColorSend", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Center _
                                     , False))

                .Add(New CListColumn(SUBITEM_TOTAL_LIMIT _
                                     , Library.CResource.GetResource("ListColumn_TotalLimit", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Right _
                                     , True))

                .Add(New CListColumn(SUBITEM_COLOR_LIMIT_MANAGE _
                                     , Library.CResource.GetResource("ListColumn_ColorLimit", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Right _
                                     , True))

                .Add(New CListColumn(SUBITEM_BW_LIMIT_MANAGE _
                                     , Library.CResource.GetResource("ListColumn_BwLimit", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Right _
                                     , True))

                .Add(New CListColumn(SUBITEM_BOX_LIMIT_MANAGE _
                                     , Library.CResource.GetResource("ListColumn_BoxLimit", "", "") _
                                     , 90 _
                                     , HorizontalAlignment.Left _
                                     , True))

            End With

            Return objListColumnCollection
        End Function

        '-----------------------------------------------------------
        '   Reset List Columns
        '-----------------------------------------------------------
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection _
                                           , ByVal lstView As ListView)
            Dim objListColumn As CListColumn

            With lstView
                ' ListView.Clear removes both items and columns, so the view is left with only the
                ' columns from objListColumnCollection and no rows. Each CListColumn then adds its
                ' own header through AddColumn, in collection order.
                .Clear()
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' The password rule is enforced only when IsSerurityLevelHigh or IsPasswordAgreement is
        ''' set. Otherwise any password, including an empty one, passes.
        ''' </summary>
        Public Overloads Shared Function SecurityValidator(ByVal objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity) As Boolean

            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
                'パスワード規約が適用される場合
                Dim Password As String = objTrackInfo.TrackSetting.TrackPassword
                If Not PasswordAgreementOk(Password) Then Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' A password passes when it is not Nothing, is at least 8 characters long and is not one
        ''' character repeated. Examples: "abc" fails on length, "aaaaaaaa" fails as the same letter
        ''' 8 times, and "aaaaaaab" passes. An empty string fails on length and never reaches
        ''' Chars(0).
        ''' </summary>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            If _Password Is Nothing Then Return False
            '8文字未満なら規約を満たしていない
            If _Password.Length < 8 Then Return False
            '同じ文字の組み合わせのパスワードなら規約を満たしていない
            Dim TopChar As Char = _Password.Chars(0)
            ' Compares against the first character repeated to the full length; the length check
            ' above guarantees that Chars(0) exists.
            If _Password.Equals(New String(TopChar, _Password.Length)) Then Return False
            '規約を満たしている場合
            Return True
        End Function

        '-----------------------------------------------------------
        '   貼り付け時のデータセット
        '-----------------------------------------------------------
        ' 戻り値 : DataObjectV34.Device.UserAuth.CTrackInfoCollection - 
        '   引数 : ByVal objClipTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection - 
        '-----------------------------------------------------------
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                                  , ByVal objClipTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                                  , ByVal objMyDeviceInfo As DataObjectV34.CDevice _
                                                  , ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV34.Device.UserAuth.CTrackInfoCollection
            ' Builds the list of clipboard entries that may be pasted into this device. Entries
            ' whose key already exists among the device's non-deleted entries are dropped. The
            ' rest are rebuilt through PasteItem with switched-off limits reset to "0". The key
            ' field follows this device's TrackType, not the clipboard's.
            Dim objTrackCollection As New DataObjectV34.Device.UserAuth.CTrackInfoCollection
            Dim objClipTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo
            Dim objNewTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo

            For Each objClipTrackInfo In objClipTrackCollection

                ' -1 because the clipboard entry has no slot in the device collection, so no
                ' position is skipped.
                If IsDuplicate(objClipTrackInfo _
                , -1 _
                , objMyDeviceInfo.DeviceData.Authentication.TrackCollection _
                , objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then
                    Continue For
                End If

                ' The pasted entry is a separate CTrackInfo built from the clipboard entry's
                ' fields rather than the clipboard object itself.
                objNewTrackInfo = PasteItem(objClipTrackInfo)

                With objNewTrackInfo
                    InitLimitValue(.TrackSetting)
                End With

                If Not objNewTrackInfo Is Nothing Then objTrackCollection.Add(objNewTrackInfo)

            Next

            Return objTrackCollection
        End Function

        '-----------------------------------------------------------
        '   貼り付けアイテムの生成
        '-----------------------------------------------------------
        Private Shared Function PasteItem(ByVal objClipTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo
            ' Copies only the setting (through TrackSetting.Copy), the counter's TrackID and
            ' TrackType, the edit flag and ExecuteCounterClear. The counter lists keep whatever a
            ' new CTrackInfo starts with. Keeping the clipboard's EditFlag means a pasted entry
            ' carries the state it had in its source list.
            Dim objNewTrackInfo As New DataObjectV34.Device.UserAuth.CTrackInfo

            With objNewTrackInfo

                '--------------------------------------------------------------------------------
                '   Track Setting
                '--------------------------------------------------------------------------------
                .TrackSetting = objClipTrackInfo.TrackSetting.Copy

                '--------------------------------------------------------------------------------
                '   Track Counter
                '--------------------------------------------------------------------------------
                With .TrackCounter
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID
                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With

                '--------------------------------------------------------------------------------
                '   Entry Flag
                '--------------------------------------------------------------------------------
                .EditFlag = objClipTrackInfo.EditFlag

                '--------------------------------------------------------------------------------
                '   Counter Clear
                '--------------------------------------------------------------------------------
                .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear

            End With

            Return objNewTrackInfo
        End Function

        '-----------------------------------------------------------
        '   Modify Limit Value
        '-----------------------------------------------------------
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting)

            ' For each of the total, colour, black-and-white and box-number limits, a limit that
            ' is switched off has its value forced to "0", and a limit that is on keeps its value.
            ' It is called before validation in ImportDataValidator and AllValidator and before
            ' adding in GetPasteEnableData.
            With objTrackSetting

                If Not .TotalPrint.IsLimitOn Then
                    .TotalPrint.Limit = "0"
                End If

                If Not .ColorPrint.IsLimitOn Then
                    .ColorPrint.Limit = "0"
                End If

                If Not .BwPrint.IsLimitOn Then
                    .BwPrint.Limit = "0"
                End If
                '「Box Number Limit 」を追加する
                If Not .BoxNumberLimit.IsLimitOn Then
                    .BoxNumberLimit.Limit = "0"
                End If

            End With

        End Sub

        '-----------------------------------------------------------
        '   Setting Default Collection
        '-----------------------------------------------------------
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As DataObjectV34.Device.UserAuth.CTrackInfoCollection)
            ' Replaces any non-numeric limit text, such as "" or "abc", with "0" for the same four
            ' limits, whether or not each limit is switched on. Numeric text is left as it is.
            Dim objInfo As DataObjectV34.Device.UserAuth.CTrackInfo

            For Each objInfo In objTruck
                ' The loop ends at the first Nothing entry, leaving every entry after it
                ' unchanged.
                If objInfo Is Nothing Then Exit Sub

                With objInfo.TrackSetting
                    If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                    If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                    If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                    '「Box Number Limit 」を追加する
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"
                End With
            Next

        End Sub

        '-----------------------------------------------------------
        '   指定したTrackIDを割り当てているボックスの数を得る。
        '-----------------------------------------------------------
        ' 戻り値 : Integer - 
        '   引数 : ByVal strTrackID As String - 
        '   引数 : ByVal objUserBoxList As DataObjectV34.Device.Box.CUserBoxList - 
        '-----------------------------------------------------------
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As DataObjectV34.Device.Box.CUserBoxList) As Integer
            ' Counts boxes assigned to strTrackID, but only among boxes whose attribute is
            ' "Group", "GroupAndPrivate" or "GroupAndPublic". Boxes with any other attribute are
            ' not counted even when their TrackID matches.
            Dim intBoxCount As Integer = 0

            Dim objMyBoxInfo As DataObjectV34.Device.Box.CBoxInfo
            For Each objMyBoxInfo In objUserBoxList
                With objMyBoxInfo
                    'グループボックスを指定している
                    If .ComInf.BoxAttribute.Attribute = "Group" _
                        Or .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" _
                        Or .ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then

                        ' With a single case, Select Case True acts as a plain If on the TrackID
                        ' equality.
                        Select Case True

                            Case .TrackID = strTrackID
                                intBoxCount += 1
                        End Select
                    End If
                End With
            Next

            Return intBoxCount
        End Function

    End Class
End Namespace
