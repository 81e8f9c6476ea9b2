
' Shared helpers that check, count, copy and display a device's tracking entries (CTrackInfo items
' in a CTrackInfoCollection). AllValidator and ImportDataValidator first normalize each entry's
' limits with InitLimitValue. They then call Validator, which runs the shared Define.Validater
' field check, then the password policy in SecurityValidator and PasswordAgreementOk, then
' IsDuplicate. The outcome is recorded in each entry's EditFlag and in the error item held on
' Define.Validater. DataCount and GetEmptyCount build on GetMaxCount to report capacity. The
' SUBITEM constants are the sub-item indices that CreateListColumns gives each list column.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V20toV613.UserAuth

Namespace Utility

    Public Class CTrack
        ''' <summary>
        ''' The constructor does nothing, and every other member is Shared or Const, so instances
        ''' carry no state.
        ''' </summary>
        Sub New()
            ' Ç±ÇÃâ∫Ç…ÉRÉìÉXÉgÉâÉNÉ^Å[ å≥Çí«â¡ÇµÇ‹Ç∑ÅB
        End Sub

        ''' <summary>
        ''' Sub-item indices passed as the first argument of each CListColumn in CreateListColumns.
        ''' The literals 0, 1 and 2 used there have the same values as the first three constants.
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
        ''' Runs three checks in a fixed order and stops at the first failure, which sets EditFlag
        ''' on the entry and a resource key in strErrorResource. Because of this order, an entry
        ''' that fails the field check and is also a duplicate is flagged OnError, never
        ''' OnErrorDuplicate. On success EditFlag is left unchanged.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                ByRef objTrackInfo As Device.UserAuth.CTrackInfo, ByVal intListIndex As Integer, _
                ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                ByRef strErrorResource As String) As Boolean
            ' Cleared first so that a True return always hands back an empty resource key, even if
            ' the caller passed an old value.
            strErrorResource = ""
            ' On failure, the status and format pattern left on Define.Validater by Execute are
            ' turned into the error resource key by CValidateError.ToResource.
            If Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then
                objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' Only applies when the security settings require it (see SecurityValidator). The
            ' error item is pointed at the password field so callers reading Define.Validater know
            ' which field failed.
            If Not SecurityValidator(objTrackInfo, objSecurity) Then
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement_Variable"
                Return False
            End If

            ' èdï°É`ÉFÉbÉN
            If CTrack.IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
                objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' This split mirrors IsDuplicate. Only the exact type "Password" compares
                ' passwords, and every other track type compares names.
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

        ''' <summary>
        ''' ÉCÉìÉ|Å[ÉgÉfÅ[É^ÇÃåüèÿÇçsÇ§
        ''' </summary>
        ''' <param name="objTrackCollection">ÉgÉâÉbÉNÉRÉåÉNÉVÉáÉìÉIÉuÉWÉFÉNÉg</param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                        ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                        ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                        ByVal IsMonochrome As Boolean)
            ' strErrorResource only receives Validator's output, which is discarded here. Results
            ' are visible only through each entry's EditFlag.
            Dim strErrorResource As String = ""
            ' nCount tracks each entry's position in the collection and is advanced for skipped
            ' entries too. That keeps it equal to the index IsDuplicate must exclude.
            Dim nCount As Integer = 0
            For Each objTrack As Device.UserAuth.CTrackInfo In objTrackCollection
                ' Only newly appended entries are normalized and validated. Entries in any other
                ' state are left exactly as they are.
                If (objTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    If objTrack IsNot Nothing Then
                        InitLimitValue(objTrack.TrackSetting, IsMonochrome)
                    End If
                    CTrack.Validator(objAuthSetting, objSecurity, objTrack, nCount, objTrackCollection, strErrorResource)
                End If
                nCount += 1
            Next
        End Sub

        ''' <summary>
        ''' ÉfÉtÉHÉãÉgÉfÅ[É^ÇÃåüèÿÇçsÇ§
        ''' </summary>
        ''' <param name="objTrackCollection">ÉgÉâÉbÉNÉRÉåÉNÉVÉáÉìÉCÉìÉtÉHÉÅÅ[ÉVÉáÉìÉfÅ[É^ÉRÉåÉNÉVÉáÉìÅBÉCÉìÉ|Å[ÉgÇÃèëÇ´äßÇ¶Ç≈ìnÇ≥ÇÍÇ∑ÅB</param>
        ''' <param name="objOriginalTrackCollection">ÉgÉâÉbÉNÉRÉåÉNÉVÉáÉìÉIÉäÉWÉiÉãÉâÉbÉpÅ[ÉIÉuÉWÉFÉNÉgÅB </param>
        ''' <remarks>ÉgÉâÉbÉNÉRÉåÉNÉVÉáÉìÅBÉXÉãÅ[ÉvÉbÉgÇ™ç≈ëÂë—êMêîí≤Ç◊Ç…ó^Ç¶ÇÁÇÍÇ∑ÅB</remarks>
        Public Shared Sub AllValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                        ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                        ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                        ByVal objOriginalTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                        ByVal IsMonochrome As Boolean)
            Dim strErrorResource As String = ""
            Dim nCount As Integer = 0
            With objTrackCollection
                Dim intTrackCount As Integer
                ' The loop index serves two purposes: it is Validator's own-position argument and
                ' it is the position used to pair the entry with the original collection.
                For intTrackCount = 0 To .Count - 1
                    If .Item(intTrackCount) IsNot Nothing Then
                        InitLimitValue(.Item(intTrackCount).TrackSetting, IsMonochrome)
                    End If
                    ' Deleted entries keep Deleted and skip validation, though their limits were
                    ' still normalized above.
                    If (.Item(intTrackCount).EditFlag <> Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        ' A failed check keeps the OnError or OnErrorDuplicate flag set by
                        ' Validator. Only entries that pass are reflagged here.
                        If (Validator(objAuthSetting, objSecurity, .Item(intTrackCount), intTrackCount, objTrackCollection, strErrorResource)) Then
                            ' Status is decided by position. With an original collection of 3
                            ' entries, index 3 or higher becomes Appended. Lower indices are
                            ' compared with the original entry at the same index, so moving an
                            ' entry to a new position makes it compare as Modified.
                            If (intTrackCount > objOriginalTrackCollection.Count - 1) Then
                                .Item(intTrackCount).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                            ElseIf (.Item(intTrackCount).Equals(objOriginalTrackCollection.Item(intTrackCount))) Then
                                .Item(intTrackCount).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(intTrackCount).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Linear scan that reports whether another live entry shares the key the track type
        ''' selects. Entries at intListIndex, deleted entries and entries whose key is empty are
        ''' skipped. An entry with an empty key therefore never counts as a duplicate. Passing -1
        ''' compares against every entry. Example with type "Password" and passwords "1111", "",
        ''' "1111": checking index 2 skips itself and the empty one, matches index 0, and returns
        ''' True.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, ByVal intListIndex As Integer, _
                                           ByVal objTrackDataCollection As Device.UserAuth.CTrackInfoCollection, _
                                           ByVal strTrackType As String) As Boolean
            Dim blnDuplicate As Boolean = False
            With objTrackDataCollection
                For nCount As Integer = 0 To .Count - 1
                    Dim objTrack As Device.UserAuth.CTrackInfo = .Item(nCount)
                    If nCount <> intListIndex Then
                        If Not objTrack.IsDeleted Then

                            ' The comparison is an exact string match. Only "Password" selects the
                            ' password, and any other type, including "None", compares names.
                            If strTrackType = "Password" Then
                                If objTrack.TrackSetting.TrackPassword = "" Then
                                    Continue For
                                End If

                                If objTrack.TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                    blnDuplicate = True
                                    Exit For
                                End If
                            Else
                                If objTrack.TrackSetting.TrackName = "" Then
                                    Continue For
                                End If

                                If objTrack.TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                    blnDuplicate = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            End With
            Return blnDuplicate
        End Function

        ''' <summary>
        ''' Fills all four ByRef outputs. intEmptyCount is computed as capacity minus entries and
        ''' errors. An entry that is both IsEntry and IsError is counted in both. If the collection
        ''' holds more than the capacity, the empty count goes negative. Example: max 100, 40
        ''' entries, 2 errors gives 58.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAuthentication As Device.CAuthentication, _
                ByRef intMaxCount As Integer, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

            ' Capacity comes from the authentication and tracking modes, not from the collection
            ' size.
            intMaxCount = GetMaxCount(objAuthentication)

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            For Each objTruck As Device.UserAuth.CTrackInfo In objAuthentication.TrackCollection
                If objTruck.IsEntry Then
                    intEntryCount += 1
                End If
                If objTruck.IsError Then
                    intErrorCount += 1
                End If
            Next
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)

        End Sub

        ''' <summary>
        ''' Capacity for tracking entries from the two mode strings. With both modes "None", or with
        ''' tracking "None", the result is 0. With authentication "None" and tracking on, all of
        ''' MaxEntry is available, for example 500 gives 500. With both on, users already assigned
        ''' to authentication are taken off, for example 500 minus 120 gives 380.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As Device.CAuthentication) As Integer
            Dim intTmp As Integer = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    intTmp = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intTmp = CInt(objAuthentication.AuthCapability.MaxEntry)
                ElseIf .TrackMode.TrackType = "None" Then
                    intTmp = 0
                Else
                    Dim intAssignedUser As Integer = .AuthMode.AssignedAuthUser
                    intTmp = CInt(objAuthentication.AuthCapability.MaxEntry) - intAssignedUser
                End If

                ' This runs after the branches above and is skipped when tracking is "None". With
                ' both modes on: 1000 MaxEntry - 300
                ' assigned - 100 allocated = 600.
                If .AuthMode.AuthType.Equals("DeviceAndExtServer") AndAlso .TrackMode.TrackType <> "None" Then
                    intTmp = intTmp - CInt(.AuthMode.ExtServerAllocation)
                End If
            End With
            Return intTmp
        End Function

        ''' <summary>
        ''' Thin wrapper that defers entirely to the collection's own IsEdited.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsEdited
        End Function

        ''' <summary>
        ''' Thin wrapper that defers entirely to the collection's own IsError.
        ''' </summary>
        Public Shared Function IsError(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsError
        End Function

        ''' <summary>
        ''' Builds a new entry for each source entry from the older data object. Only TrackSetting
        ''' is carried across, through the V20toV613 ConvertTrackSetting converter, so counters stay
        ''' as a new CTrackInfo creates them. Each entry is flagged Appended and added to objToData.
        ''' The return value always equals the source count.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal objToData As Device.UserAuth.CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer
            Dim nCount As Integer = 0
            For nIdx As Integer = 0 To objFromData.Count - 1
                Dim objTrackInfo As New Device.UserAuth.CTrackInfo
                objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V20toV613.UserAuth.CTrack.ConvertTrackSetting(objFromData.Item(nIdx).TrackSetting, objTrackInfo.TrackSetting)
                ' When requested, black-and-white print, colour print and colour send are switched
                ' on after conversion, overriding the converted values.
                If blnDoEnableInit Then
                    With objTrackInfo.TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If
                objToData.Add(objTrackInfo)
                nCount += 1
            Next
            Return nCount
        End Function

        ''' <summary>
        ''' Overload for same-version collections that changes the source entries in place rather
        ''' than building new ones. With blnDoEnableInit, print and send are enabled, every function
        ''' limit is set to "All" and both custom patterns are disabled, but the counters are kept.
        ''' Without it, the settings are kept and every count in all five counter lists is set to
        ''' "0". Returns the number of entries moved, always the source count.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As Device.UserAuth.CTrackInfoCollection, ByVal objToData As Device.UserAuth.CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer
            Dim nCount As Integer = 0
            With objFromData
                For nIdx As Integer = 0 To .Count - 1
                    .Item(nIdx).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    If blnDoEnableInit Then
                        With .Item(nIdx).TrackSetting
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
                            .CopyCustomPattern.IsEnable = False
                            .ScanCustomPattern.IsEnable = False
                        End With
                    Else
                        With .Item(nIdx).TrackCounter
                            For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
                                objTypeCounter.Count = "0"
                            Next
                            For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
                                objTypeCounter.Count = "0"
                            Next
                            For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
                                objTypeCounter.Count = "0"
                            Next
                            For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
                                objTypeCounter.Count = "0"
                            Next
                            For Each objTypeCounter As Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
                                objTypeCounter.Count = "0"
                            Next
                        End With
                    End If
                    ' The source items themselves are changed and then added, so both collections
                    ' hold the same instances afterwards. The source entries also end up flagged
                    ' Appended.
                    objToData.Add(objFromData.Item(nIdx))
                    nCount += 1
                Next

            End With
            Return nCount
        End Function

        ''' <summary>
        ''' Runs the full DataCount pass and keeps only the empty count, so its cost is a full scan
        ''' of the collection.
        ''' </summary>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As Device.CAuthentication) As Integer
            Dim intMaxCount, intEntryCount, intEmptyCount, intErrorCount As Integer
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        ''' <summary>
        ''' Builds the column set in display order. The first argument of each column is the
        ''' sub-item index the list reads for that column. In password mode the password column
        ''' (index 11) comes second and index 1 is labelled as track info. Otherwise index 1 is the
        ''' track name. Monochrome devices get no colour or black-and-white limit columns.
        ''' </summary>
        Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean, ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
            Dim objColumns As New MainControl.CListView.CListColumnCollection
            With objColumns
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                If isTrackTypePassword Then
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))
                Else
                    .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                .Add(New MainControl.CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))

                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))
                If Not IsMonochrom Then
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))
                End If
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER, Library.CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))
            End With
            Return objColumns
        End Function

        ''' <summary>
        ''' ListView.Clear removes all items and columns. Columns are then re-added in the
        ''' collection's order, so callers must refill the items afterwards.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' The password rules apply only when the security level is high or password agreement is
        ''' on. Otherwise this returns True even for an empty password.
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, _
                ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity) As Boolean
            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
                If Not CTrack.PasswordAgreementOk(objTrackInfo.TrackSetting.TrackPassword, objSecurity.MinPasswordLength) Then
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' A password fails if it is null or empty, shorter than the minimum, or made of one
        ''' repeated character. Examples with minimum "4": "abc" fails on length, "aaaa" fails as
        ''' repeated, and "abcd" passes.
        ''' </summary>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean
            Dim minLength As Integer
            ' A non-numeric or empty minimum length leaves minLength at 0. Only the null, empty and
            ' repeated-character checks then apply.
            Integer.TryParse(sMinPasswordLength, minLength)
            If String.IsNullOrEmpty(_Password) Then
                Return False
            End If
            If _Password.Length < minLength Then
                Return False
            End If
            ' Builds a string of the first character repeated to the full length. Equality means
            ' every character is the same.
            If _Password.Equals(New String(_Password(0), _Password.Length)) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' í«â¡Ç∑ÇÈÉgÉâÉbÉNÉfÅ[É^ÇçÏê¨Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>í«â¡ÉgÉâÉbÉNÇÃÉRÉåÉNÉVÉáÉìÅB</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                            ByVal objClipTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                            ByVal objMyDeviceInfo As DataObjectV613.CDevice, _
                                            ByVal objMyDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Device.UserAuth.CTrackInfoCollection
            ' Each clipboard entry is checked against the device's current collection, using -1 so
            ' no position is excluded. Clipboard entries are not checked against each other, so
            ' two identical clipboard entries can both be pasted. Survivors are copied by
            ' PasteItem and their limits normalized for this device's colour capability.
            Dim objPasteTrackCollection As New Device.UserAuth.CTrackInfoCollection
            For Each objTrack As Device.UserAuth.CTrackInfo In objClipTrackCollection
                If Not IsDuplicate(objTrack, _
                                   -1, _
                                   objMyDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                   objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then
                    Dim objPasteTrack As Device.UserAuth.CTrackInfo = CTrack.PasteItem(objTrack)
                    With objPasteTrack
                        InitLimitValue(.TrackSetting, objMyDeviceInfo.IsMonoMachine)
                    End With
                    If objPasteTrack IsNot Nothing Then
                        objPasteTrackCollection.Add(objPasteTrack)
                    End If
                End If
            Next
            Return objPasteTrackCollection
        End Function

        Public Shared Function GetPasteEnableDataVLAN(ByVal objClipDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                            ByVal objClipTrackCollection As Device.UserAuth.CTrackInfoCollection, _
                                            ByVal objMyDeviceInfo As DataObjectV613.CDevice, _
                                            ByVal objMyDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Device.UserAuth.CTrackInfoCollection
            ' Same as GetPasteEnableData, but checks duplicates against the VLAN device data's
            ' collection and track type.
            Dim objPasteTrackCollection As New Device.UserAuth.CTrackInfoCollection
            For Each objTrack As Device.UserAuth.CTrackInfo In objClipTrackCollection
                If Not IsDuplicate(objTrack, _
                                   -1, _
                                   objMyDeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, _
                                   objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.TrackMode.TrackType) Then
                    Dim objPasteTrack As Device.UserAuth.CTrackInfo = CTrack.PasteItem(objTrack)
                    With objPasteTrack
                        InitLimitValue(.TrackSetting, objMyDeviceInfo.IsMonoMachine)
                    End With
                    If objPasteTrack IsNot Nothing Then
                        objPasteTrackCollection.Add(objPasteTrack)
                    End If
                End If
            Next
            Return objPasteTrackCollection
        End Function

        ''' <summary>
        ''' Builds a fresh entry from a clipboard entry using TrackSetting.Copy. Only the counter's
        ''' TrackID and TrackType are carried over, so the counts start as a new CTrackInfo creates
        ''' them. The edit flag and the counter-clear request are kept from the clipboard entry.
        ''' </summary>
        Private Shared Function PasteItem(ByVal objClipTrackInfo As Device.UserAuth.CTrackInfo) As Device.UserAuth.CTrackInfo
            Dim objTrackInfo As New Device.UserAuth.CTrackInfo
            objTrackInfo.TrackSetting = objClipTrackInfo.TrackSetting.Copy
            With objTrackInfo.TrackCounter
                .TrackID = objClipTrackInfo.TrackCounter.TrackID
                .TrackType = objClipTrackInfo.TrackCounter.TrackType
            End With
            objTrackInfo.EditFlag = objClipTrackInfo.EditFlag
            objTrackInfo.ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
            Return objTrackInfo
        End Function
        ''' <summary>
        ''' Sets each limit to "0" when its limit switch is off. On a monochrome device, colour and
        ''' black-and-white limits are also switched off and reset, while total and box limits are
        ''' kept. Example: on a monochrome device, a colour limit that is on with "500" becomes off
        ''' with "0".
        ''' </summary>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As Device.UserAuth.Parameter.CTrackSetting, _
                                          ByVal IsMonochrome As Boolean)
            With objTrackSetting
                If Not .TotalPrint.IsLimitOn Then
                    .TotalPrint.Limit = "0"
                End If
                If Not .ColorPrint.IsLimitOn Then
                    .ColorPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    .ColorPrint.IsLimitOn = False
                    .ColorPrint.Limit = "0"
                End If
                If Not .BwPrint.IsLimitOn Then
                    .BwPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    .BwPrint.IsLimitOn = False
                    .BwPrint.Limit = "0"
                End If
                If Not .BoxNumberLimit.IsLimitOn Then
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        End Sub

        ''' <summary>
        ''' Replaces any limit text that IsNumeric rejects with "0" and leaves numeric text
        ''' unchanged. The loop stops at the first Nothing entry, so entries after it are not
        ''' touched.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As Device.UserAuth.CTrackInfoCollection)
            Dim objTrackInfo As Device.UserAuth.CTrackInfo
            For Each objTrackInfo In objTruck
                If objTrackInfo Is Nothing Then
                    Exit Sub
                End If
                With objTrackInfo.TrackSetting
                    If Not IsNumeric(.TotalPrint.Limit) Then
                        .TotalPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.ColorPrint.Limit) Then
                        .ColorPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BwPrint.Limit) Then
                        .BwPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Counts boxes owned by the given track ID whose attribute is one of the three group
        ''' kinds. Boxes with any other attribute are ignored even when the track ID matches. An
        ''' empty list gives 0.
        ''' </summary>
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As Device.Box.CUserBoxList) As Integer
            Dim nCount As Integer = 0
            For Each objBox As Device.Box.CBoxInfo In objUserBoxList
                If objBox.ComInf.BoxAttribute.Attribute = "Group" Or _
                   objBox.ComInf.BoxAttribute.Attribute = "GroupAndPrivate" Or _
                   objBox.ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then

                    If objBox.TrackID = strTrackID Then
                        nCount += 1
                    End If
                End If
            Next
            Return nCount
        End Function

    End Class

End Namespace
