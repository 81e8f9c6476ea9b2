' Validates, counts and copies account-track records in a device's user-authentication data, and
' builds the list-view columns that display them. Validator checks one record in a fixed order:
' the shared Define.Validater rules, then the password policy, then uniqueness. On a failure it
' marks the record's EditFlag and records the offending field in Define.Validater.
' ImportDataValidator and AllValidator run it across a collection after InitLimitValue has zeroed
' disabled limits. GetMaxCount, DataCount and GetEmptyCount derive capacity figures from the
' authentication mode and track mode, while AuthTrack, GetPasteEnableData and PasteItem prepare
' records to move between collections.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace Utility
''' <summary>
''' All members are Shared and the class holds no fields of its own, but Validator writes error
''' details into Define.Validater, which callers read after a failure.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' Subitem identifiers handed to each CListColumn in CreateListColumns; they name a column's
    ''' data, not its display position, since the password column (11) is added second.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NAME As Integer = 1
    Public Const SUBITEM_PRINT_ENABLED As Integer = 2
    Public Const SUBITEM_ENABLED_COPY As Integer = 3
    Public Const SUBITEM_ENABLED_SCAN As Integer = 4
    Public Const SUBITEM_ENABLED_FAX As Integer = 5
    Public Const SUBITEM_ENABLED_PRINT As Integer = 6
    Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 7
    Public Const SUBITEM_TOTAL_LIMIT As Integer = 8
    Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 9
    Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 10
    Public Const SUBITEM_PASSWORD As Integer = 11
    Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 12
    Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 13
    Public Const SUBITEM_ACCOUNT_STOP As Integer = 14

    ''' <summary>
    ''' Returns True only when all three checks pass; the first failing check decides the flag and
    ''' message, so a record with both a rule error and a duplicate reports only the rule error.
    ''' objTrackInfo is ByRef, but the method only changes its members.
    ''' </summary>
    Public Shared Function Validator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting,
                                     ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity,
                                     ByRef objTrackInfo As Device.UserAuth.CTrackInfo,
                                     ByVal intListIndex As Integer,
                                     ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection,
                                     ByRef strErrorResource As String) As Boolean

        ' Cleared first so a successful call always hands back an empty resource key, whatever the
        ' caller passed in.
        strErrorResource = ""

        ' Execute must run before ErrorStatus and ErrorFormatPatternValue are read, because those
        ' shared fields describe the most recent Execute call.
        If Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) = False Then
            objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
            '設定値が不正の場合はエラー
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, _
                                                         Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        ' The policy check is only reached once the general rules pass, and its failure is
        ' reported against the password field with a fixed resource key.
        If Not SecurityValidator(objTrackInfo, objSecurity) Then
            'セキュリティが合わない場合はエラー
            Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
            objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
            strErrorResource = "Error_PasswordAgreement_Variable"
            Return False
        End If

        '重複チェック
        If IsDuplicate(objTrackInfo, _
                       intListIndex, _
                       objTrackCollection, _
                       objAuthSetting.TrackMode.TrackType) Then
            ' Duplicates get their own flag, OnErrorDuplicate, rather than OnError; the field
            ' blamed follows the track type, so only the exact text "Password" selects the
            ' password field and any other type, including "None", blames the name.
            objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            If objAuthSetting.TrackMode.TrackType = "Password" Then
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                strErrorResource = "ValidateError_PasswordDuplicated"
            Else
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                strErrorResource = "ValidateError_TrackNameDuplicated"
            End If
            Return False
        End If

        ' On success the EditFlag is left as it was; AllValidator sets the final Registered,
        ' Modified or Appended state afterwards.
        Return True

    End Function

    ''' <summary>
    ''' Revalidates only records flagged Appended, the state AuthTrack gives every imported record.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                          ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                          ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                          ByVal IsMonochrome As Boolean)
        Dim strErrorResource As String = ""
        Dim intIndex As Integer = 0
        'All validate
        For Each objTrackInfo As Device.UserAuth.CTrackInfo In objTrackCollection
            ' Records in any other state are skipped entirely, so their limits are not zeroed here
            ' either.
            If objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.Appended Then
                With objTrackInfo
                    InitLimitValue(.TrackSetting, IsMonochrome)
                End With

                ' The Boolean result and message are discarded; a failure is visible only through
                ' the EditFlag that Validator sets on the record.
                Validator(objAuthSetting, objSecurity, objTrackInfo, intIndex, objTrackCollection, strErrorResource)
            End If
            ' The index advances for skipped records too, so it stays equal to the record's
            ' position and IsDuplicate excludes exactly this record when comparing.
            intIndex = intIndex + 1
        Next
    End Sub

    ''' <summary>
    ''' Validates every non-deleted record and then reclassifies the ones that pass by comparing
    ''' them with objOriginalTrackCollection position by position.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                    ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                    ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                    ByVal objOriginalTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                    ByVal IsMonochrome As Boolean)

        Dim strErrorResource As String = ""
        Dim intIndex As Integer = 0
        'All validate
        With objTrackCollection
            For intIndex = 0 To .Count - 1
                If Not .Item(intIndex) Is Nothing Then
                    With .Item(intIndex)
                        ' Limits are zeroed before validation and comparison, so both see the
                        ' normalised values; deleted records are normalised too, even though they
                        ' are not validated.
                        InitLimitValue(.TrackSetting, IsMonochrome)
                    End With
                End If

                ' Records that fail validation keep the error flag Validator gave them and are not
                ' reclassified.
                If .Item(intIndex).EditFlag <> Common.CEnumDefine.EEditFlag.Deleted Then
                    If Validator(objAuthSetting, objSecurity, .Item(intIndex), intIndex, objTrackCollection, strErrorResource) = True Then
                        ' Matching is by index: with 5 original records, positions 0 to 4 become
                        ' Registered or Modified depending on Equals, and position 5 onward
                        ' becomes Appended.
                        If intIndex <= objOriginalTrackCollection.Count - 1 Then
                            If .Item(intIndex).Equals(objOriginalTrackCollection.Item(intIndex)) = True Then
                                .Item(intIndex).EditFlag = Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(intIndex).EditFlag = Common.CEnumDefine.EEditFlag.Modified
                            End If
                        Else
                            .Item(intIndex).EditFlag = Common.CEnumDefine.EEditFlag.Appended
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns True when another non-deleted record in the collection has the same password (track
    ''' type "Password") or the same name (any other type). Comparison uses the VB = operator on
    ''' strings.
    ''' </summary>
    Public Shared Function IsDuplicate(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, _
                                        ByVal intListIndex As Integer, _
                                        ByVal objTrackDataCollection As Device.UserAuth.CTrackInfoCollection, _
                                        ByVal strTrackType As String) As Boolean

        Dim blnReturn As Boolean = False
        Dim intIndex As Integer

        With objTrackDataCollection
            For intIndex = 0 To .Count - 1
                With .Item(intIndex)
                    ' intListIndex is the checked record's own position so it is not compared with
                    ' itself; passing -1, as GetPasteEnableData does, compares against every
                    ' record.
                    If intIndex <> intListIndex Then
                        If Not .IsDeleted() Then
                            If strTrackType = "Password" Then
                                'パスワードの場合
                                If .TrackSetting.TrackPassword <> "" Then
                                    If .TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                        blnReturn = True
                                        Exit For
                                    End If
                                End If
                            Else
                                'トラック名の場合
                                If .TrackSetting.TrackName <> "" Then
                                    If .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                        blnReturn = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        End With

        Return blnReturn

    End Function

    ''' <summary>
    ''' Fills all four counts by reference: the capacity from GetMaxCount, then entries and errors
    ''' counted by each record's IsEntry and IsError.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objAuthentication As Device.CAuthentication, _
                                ByRef intMaxCount As Integer, _
                                ByRef intEntryCount As Integer, _
                                ByRef intEmptyCount As Integer, _
                                ByRef intErrorCount As Integer)

        intMaxCount = GetMaxCount(objAuthentication)
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        For Each objTrackInfo As Device.UserAuth.CTrackInfo In objAuthentication.TrackCollection
            With objTrackInfo
                If .IsEntry() Then
                    intEntryCount += 1
                End If
                If .IsError() Then
                    intErrorCount += 1
                End If
            End With
        Next
        ' Empty slots are whatever capacity remains after entries and errors; for example a
        ' maximum of 10 with 6 entries and 1 error leaves 3.
        intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
    End Sub

    ''' <summary>
    ''' Works out how many track records the device can hold from the combination of authentication
    ''' mode and track mode; any mode with tracking off gives 0.
    ''' </summary>
    Public Shared Function GetMaxCount(ByVal objAuthentication As Device.CAuthentication) As Integer

        Dim intReturn As Integer = 0      '返り値の初期値は0
        Dim intTotalCount As Integer      'ユーザー認証のユーザー数
        Dim intMachineCount As Integer    '本体に登録できるユーザー数

        With objAuthentication.AuthSetting
            ' Both off gives 0; authentication off with tracking on gives the full MaxEntry;
            ' tracking off gives 0; otherwise the users assigned to device authentication are
            ' subtracted from MaxEntry.
            If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                ' 本体認証=なし かつ アカウントトラック=なし の場合、最大登録可能数は 0 とする
                intReturn = 0

            ElseIf .AuthMode.AuthType = "None" Then
                '本体認証=なし ならば、最大登録可能数は、機能制限の拡張登録数 を設定
                intReturn = CInt(objAuthentication.AuthCapability.MaxEntry)

            ElseIf .TrackMode.TrackType = "None" Then
                ' アカウントトラック=なし の場合、最大登録可能数は 0 とする
                intReturn = 0

            Else
                ' For example MaxEntry 1000 with AssignedAuthUser 200 gives 800. CInt throws if
                ' either value is not numeric text.
                intMachineCount = CInt(.AuthMode.AssignedAuthUser) '本体に登録できるユーザー数取得
                intTotalCount = CInt(objAuthentication.AuthCapability.MaxEntry)     'ユーザー認証のユーザー数取得
                intReturn = intTotalCount - intMachineCount

            End If
            '外部サーバー併用の場合、さらに「外部サーバー割当」を減算
            If .AuthMode.AuthType.Equals("DeviceAndExtServer") AndAlso .TrackMode.TrackType <> "None" Then
                ' This runs after the branch above set the value, unless tracking is off. Continuing
                ' the example, an ExtServerAllocation of 100 leaves 700.
                intReturn -= CInt(.AuthMode.ExtServerAllocation)
            End If
        End With

        Return intReturn

    End Function

    Public Shared Function IsEdited(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
        Return objTrackCollection.IsEdited
    End Function

    Public Shared Function IsError(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
        Return objTrackCollection.IsError
    End Function

    ''' <summary>
    ''' 認証用 ='設定可能' な、「空のデータ」に「認証する」コレクションデータをコピーする
    ''' </summary>
    Public Shared Function AuthTrack(ByVal objFromData As Device.UserAuth.CTrackInfoCollection,
                                    ByVal objToData As Device.UserAuth.CTrackInfoCollection,
                                    ByVal blnDoEnableInit As Boolean) As Integer


        ' Returns how many records were added, which is always objFromData.Count; the source
        ' records themselves are modified before being added to objToData.
        Dim intReturn As Integer = 0
        For i = 0 To objFromData.Count - 1
            ' Each record is flagged Appended, which is the state ImportDataValidator selects for
            ' revalidation.
            objFromData.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Appended

            ' The two branches are exclusive: with blnDoEnableInit the permissions are reset but
            ' the counters are kept; without it only the counters are zeroed.
            If blnDoEnableInit Then
                'エラーデータをコピーして既定値に戻し、枠に入れる

                With objFromData.Item(i).TrackSetting
                    ' Permissions are reset to their widest form: print and colour send allowed,
                    ' every function limit "All", and both custom patterns disabled.
                    .BwPrint.IsPrint = True
                    .ColorPrint.IsPrint = True
                    .ColorSend.IsSend = True

                    With .FunctionLimit
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnableScan2 = "All"
                        .EnableCopy2 = "All"
                        .EnableFaxSend2 = "All"
                    End With

                    With .CopyCustomPattern
                        .IsEnable = False
                    End With
                    With .ScanCustomPattern
                        .IsEnable = False
                    End With
                End With
            Else
                'カウンター値を初期化する

                With objFromData.Item(i).TrackCounter
                    ' Every counter in all five counter lists is set to the text "0"; other
                    ' counter fields are left as they were.
                    For Each objCounter As CTypeCounter In .CopyCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter As CTypeCounter In .PrintCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter As CTypeCounter In .ScanFaxCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter As CTypeCounter In .TotalCounterList
                        objCounter.Count = "0"
                    Next
                    For Each objCounter As CTypeCounter In .TotalSizeCounterList
                        objCounter.Count = "0"
                    Next
                End With
            End If

            ' Records are added in source order, so their positions in objToData follow those in
            ' objFromData.
            objToData.Add(objFromData.Item(i))

            intReturn = intReturn + 1
        Next

        Return intReturn
    End Function

    ''' <summary>
    ''' Reuses DataCount and keeps only the empty-slot figure; Nothing is passed for the other three
    ''' ByRef values, so those results are discarded.
    ''' </summary>
    Public Shared Function GetEmptyCount(ByVal objAuthentication As Device.CAuthentication) As Integer
        Dim intReturn As Integer
        With objAuthentication
            Call DataCount _
                    (objAuthentication _
                    , Nothing _
                    , Nothing _
                    , intReturn _
                    , Nothing _
                    )
        End With

        Return intReturn
    End Function

    ''' <summary>
    ''' Builds the column set in display order: status, then password and track info or just name,
    ''' function limit, the five function flags, total limit, colour and black-and-white limits
    ''' unless the device is monochrome, box number, box limit and account stop.
    ''' </summary>
    Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean, ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection

        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE _
                                                                      , Library.CResource.GetResource("ListColumn_Status", "", "") _
                                                                      , 65 _
                                                                      , HorizontalAlignment.Left _
                                                                      , True))  'A列	変更状態
            ' In password mode both a password column and an info column appear; in name mode one
            ' name column uses the same SUBITEM_NAME identifier with a different header.
            If isTrackTypePassword Then
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD _
                                                                      , Library.CResource.GetResource("ListColumn_TrackPassword", "", "") _
                                                                      , 90 _
                                                                      , HorizontalAlignment.Left _
                                                                      , True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME _
                                                                      , Library.CResource.GetResource("ListColumn_TrackInfo", "", "") _
                                                                      , 90 _
                                                                      , HorizontalAlignment.Left _
                                                                      , True))  ' B列	トラック情報
            Else
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME _
                                                                      , Library.CResource.GetResource("ListColumn_TrackName", "", "") _
                                                                      , 90 _
                                                                      , HorizontalAlignment.Left _
                                                                      , True))  ' B列	トラック情報
            End If
            .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED _
                                                                      , Library.CResource.GetResource("ListColumn_FunctionLimit", "", "") _
                                                                      , -2 _
                                                                      , HorizontalAlignment.Left _
                                                                      , True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY _
                                                          , Library.CResource.GetResource("EnableCopy", "", "") _
                                                          , 90 _
                                                          , HorizontalAlignment.Center _
                                                          , False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN _
                                                          , Library.CResource.GetResource("EnableScan", "", "") _
                                                          , 90 _
                                                          , HorizontalAlignment.Center _
                                                          , False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX _
                                                          , Library.CResource.GetResource("EnableFaxSend", "", "") _
                                                          , 90 _
                                                          , HorizontalAlignment.Center _
                                                          , False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT _
                                                          , Library.CResource.GetResource("EnablePrint", "", "") _
                                                          , 90 _
                                                          , HorizontalAlignment.Center _
                                                          , False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND _
                                                                      , Library.CResource.GetResource("EnablePrintSend", "", "") _
                                                                      , 90 _
                                                                      , HorizontalAlignment.Center _
                                                                      , False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT _
                                                                      , Library.CResource.GetResource("ListColumn_TotalLimit", "", "") _
                                                                      , 90 _
                                                                      , HorizontalAlignment.Right _
                                                                      , True))  ' E列	累積限度枚数
            ' Monochrome devices show no colour or black-and-white limit columns, matching
            ' InitLimitValue, which forces those limits off for monochrome.
            If IsMonochrom = False Then
                .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE _
                                                                          , Library.CResource.GetResource("ListColumn_ColorLimit", "", "") _
                                                                          , 90 _
                                                                          , HorizontalAlignment.Right _
                                                                          , True))  ' F列	限度枚数管理(カラー)
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE _
                                                                          , Library.CResource.GetResource("ListColumn_BwLimit", "", "") _
                                                                          , 90 _
                                                                          , HorizontalAlignment.Right _
                                                                          , True))
            End If
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER _
                                                            , Library.CResource.GetResource("ListColumn_BoxNumber", "", "") _
                                                            , 90 _
                                                            , HorizontalAlignment.Left _
                                                            , True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE _
                                                            , Library.CResource.GetResource("ListColumn_BoxLimit", "", "") _
                                                            , 90 _
                                                            , HorizontalAlignment.Left _
                                                            , True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP _
                                                            , Library.CResource.GetResource("AccountStop", "", "") _
                                                            , 90 _
                                                            , HorizontalAlignment.Center _
                                                            , False))    ' J列	アカウント停止
        End With
        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' Rebuilds the ListView columns from the collection, with each CListColumn adding itself to
    ''' the Columns collection.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                        ByVal lstView As ListView)

        With lstView
            ' ListView.Clear removes both items and columns, so the view is empty before the new
            ' columns are added.
            .Clear()
            Dim _CListColumn As MainControl.CListView.CListColumn
            For Each _CListColumn In objListColumnCollection
                _CListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub


    ''' <summary>
    ''' Returns True unless the security settings require a password policy and the track password
    ''' fails PasswordAgreementOk.
    ''' </summary>
    Public Shared Function SecurityValidator(ByVal objTrackInfo As Device.UserAuth.CTrackInfo,
                                             ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity) As Boolean
        ' セキュリティは管理者パスワード、パスワード規約で制御
        If objSecurity.IsSerurityLevelHigh() OrElse objSecurity.IsPasswordAgreement Then
            ' The policy applies when either the high security level or the password-agreement
            ' setting is on.
            Dim strPassword As String = objTrackInfo.TrackSetting.TrackPassword
            If PasswordAgreementOk(strPassword, objSecurity.MinPasswordLength) = False Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' A password passes when it is not empty, is at least the minimum length, and is not one
    ''' character repeated throughout.
    ''' </summary>
    Public Shared Function PasswordAgreementOk(_Password As String, ByVal sMinPasswordLength As String) As Boolean
        Dim iMinPasswordLength As Integer
        ' If the minimum length text does not parse, TryParse leaves 0, so only the empty and
        ' repeated-character rules then apply.
        Integer.TryParse(sMinPasswordLength, iMinPasswordLength)
        If String.IsNullOrEmpty(_Password) Then
            Return False
        End If

        If _Password.Length < iMinPasswordLength Then
            Return False
        End If

        '各文字が同じ文字のみで構成されている場合NG
        Dim c As Char = _Password(0)
        ' Builds a string of the first character repeated to full length: "aaaa" equals it and
        ' fails, while "aaab" differs and passes if the minimum is 4 or less.
        If _Password.Equals(New String(c, _Password.Length)) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns fresh copies of the clipboard records whose password or name, depending on the
    ''' target's track type, is not already used on the target device, with limits normalised for
    ''' that device.
    ''' </summary>
    Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                               ByVal objClipTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                               ByVal objMyDeviceInfo As DataObjectV67.CDevice, _
                                               ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Device.UserAuth.CTrackInfoCollection

        Dim objPasteEnableCounterCollection As New Device.UserAuth.CTrackInfoCollection
        Dim objTrackInfo As Device.UserAuth.CTrackInfo

        For Each objClipTrackInfo As Device.UserAuth.CTrackInfo In objClipTrackCollection
            ' 対象デバイスにて、同じ識別情報のトラックが存在しなければ 追加

            If IsDuplicate(objClipTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) = False Then
                ' The copy, not the clipboard record, is added, so later changes to the result do
                ' not alter the clipboard collection through this record.
                objTrackInfo = PasteItem(objClipTrackInfo)
                Call InitLimitValue(objTrackInfo.TrackSetting, objMyDeviceInfo.IsMonoMachine)
                If objTrackInfo IsNot Nothing Then
                    objPasteEnableCounterCollection.Add(objTrackInfo)
                End If
            End If
        Next
        Return objPasteEnableCounterCollection
    End Function

    ''' <summary>
    ''' Builds a new record from a copy of the clip record's settings plus its track ID, track type,
    ''' edit flag and counter-clear flag; counter values are not copied and stay as the new record's
    ''' defaults.
    ''' </summary>
    Private Shared Function PasteItem(ByVal objClipTrackInfo As Device.UserAuth.CTrackInfo) As Device.UserAuth.CTrackInfo
        Dim objTrackInfo As New Device.UserAuth.CTrackInfo()

        With objTrackInfo
            .TrackSetting = objClipTrackInfo.TrackSetting.Copy()
            With .TrackCounter
                .TrackID = objClipTrackInfo.TrackCounter.TrackID
                .TrackType = objClipTrackInfo.TrackCounter.TrackType
            End With
            .EditFlag = objClipTrackInfo.EditFlag
            .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
        End With
        Return objTrackInfo
    End Function

    ''' <summary>
    ''' 制限が無効の場合、限度値を0に設定する。
    ''' </summary>
    Private Shared Sub InitLimitValue(ByRef objTrackSetting As Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean)
        ' Any limit whose switch is off gets the text "0"; on a monochrome device the colour and
        ' black-and-white limits are also switched off and zeroed. For example, BwPrint with the
        ' limit on and "500" becomes off and "0" on a monochrome device; the total and box limits
        ' do not depend on colour.
        With objTrackSetting
            If .TotalPrint.IsLimitOn = False Then
                .TotalPrint.Limit = "0"
            End If
            If .ColorPrint.IsLimitOn = False Then
                .ColorPrint.Limit = "0"
            ElseIf IsMonochrome Then
                .ColorPrint.IsLimitOn = False
                .ColorPrint.Limit = "0"
            End If
            If .BwPrint.IsLimitOn = False Then
                .BwPrint.Limit = "0"
            ElseIf IsMonochrome Then
                .BwPrint.IsLimitOn = False
                .BwPrint.Limit = "0"
            End If
            If .BoxNumberLimit.IsLimitOn = False Then
                .BoxNumberLimit.Limit = "0"
            End If
        End With
    End Sub

    ''' <summary>
    ''' データがない場合の規定値に設定
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objTruck As Device.UserAuth.CTrackInfoCollection)
        ' Replaces any non-numeric limit text, including empty text, with "0" so later numeric
        ' handling has a value.
        For Each objTru As Device.UserAuth.CTrackInfo In objTruck
            ' A Nothing entry ends the whole method, so records after it are not defaulted.
            If objTru Is Nothing Then Return
            With objTru.TrackSetting
                If IsNumeric(.TotalPrint.Limit) = False Then
                    .TotalPrint.Limit = "0"
                End If
                If IsNumeric(.ColorPrint.Limit) = False Then
                    .ColorPrint.Limit = "0"
                End If
                If IsNumeric(.BwPrint.Limit) = False Then
                    .BwPrint.Limit = "0"
                End If
                If IsNumeric(.BoxNumberLimit.Limit) = False Then
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        Next
    End Sub

    Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As Device.Box.CUserBoxList) As Integer
        Dim intBoxCount As Integer = 0
        ' Counts boxes owned by the track, but only those whose attribute is exactly "Group",
        ' "GroupAndPrivate" or "GroupAndPublic"; other box types are never counted.
        For Each boxlist As Device.Box.CBoxInfo In objUserBoxList
            With boxlist
                If .ComInf.BoxAttribute.Attribute = "Group" Or .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" Or .ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then
                    If .TrackID = strTrackID Then
                        intBoxCount += 1
                    End If
                End If
            End With
        Next
        Return intBoxCount
    End Function

End Class
End Namespace
