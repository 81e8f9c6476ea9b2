' Validates, counts, places, converts and filters address entries of type CAbbr, and builds the
' list-view columns and combo items used to show them. Every member is Shared and the class keeps
' no state beyond its column-index constants, so each routine acts only on the collections passed
' in. Validator is the common check: ImportDataValidator and both AddressAbbr overloads run it per
' entry and mark failures OnError instead of dropping them. GetPasteEnableData filters clipboard
' entries by what the target device supports and then applies ConvertItemData outside Japan.
' LinkCancelToGroupAndProgram keeps dial groups and program keys consistent when an edited entry
' moves to a different send group.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

Namespace Utility
	Public Class CAbbr
		Inherits CommonBase

        ''' <summary>
        ''' Sub-item indexes of a list row. They follow the same order as the seven columns built in
        ''' CreateListColumns, so the two must be changed together.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

        ''' <summary>
        ''' Runs the checks in stages and stops at the first error: a send-mode check first, then
        ''' the generic Validater rules, then the S/MIME certificate date for Email entries. The
        ''' result is carried in strErrorResource as a resource key, and the function returns True
        ''' exactly when that key is still empty.
        ''' </summary>
        Public Shared Function Validator(ByVal objAbbr As v4.DataObjectV40.Device.Address.CAbbr _
                                          , ByRef strErrorResource As String _
                                          , ByVal strUseBoxID As String _
                                          , ByVal devDate As String) As Boolean
            ' Cleared on entry so that callers reusing one variable across a loop never see a
            ' previous entry's error.
            strErrorResource = ""

            Select Case objAbbr.WhatIsMySendMode
                Case Device.Common.CEnumDefine.SendModeType.Box

                    ' The box check runs only when a box ID is given. AddressAbbr passes
                    ' Boolean.TrueString, which is "True", so the check always runs for entries
                    ' placed there.
                    If Not strUseBoxID = "" Then
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                    End If

                ' For FTP, the port number is checked against the limit held in the Validater
                ' definition for FTP server mode.
                Case Device.Common.CEnumDefine.SendModeType.Ftp

                    ' FTP PortNO制限チェック
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource _
                                                      , v4.Plugin.iOpPh10Plugin.Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)

            End Select

            If strErrorResource = "" Then
                ' The generic rule set runs only when the send-mode check passed. Its error status
                ' and format pattern are turned into a single resource key.
                If Not v4.Plugin.iOpPh10Plugin.Define.Validater.Execute(objAbbr) Then
                    strErrorResource = CValidateError.ToResource(v4.Plugin.iOpPh10Plugin.Define.Validater.ErrorStatus, v4.Plugin.iOpPh10Plugin.Define.Validater.ErrorFormatPatternValue)
                End If
            End If
            If strErrorResource = "" Then
                If objAbbr.WhatIsMySendMode = Device.Common.CEnumDefine.SendModeType.Email Then
                    With objAbbr.SendConfiguration.AddressInfo
                        '=== Verify S/Mime information only 
                        If .SmimeData = "Exist" Then
                            Dim myVerCert As Security.Cryptography.X509Certificates.X509Certificate

                            ' The certificate is built from the stored certificate data. The later
                            ' date comparison parses both strings with CDate, so both must be in a
                            ' format the current culture accepts.
                            myVerCert = New Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' Example: a certificate that expires on the 1st of a month,
                                ' checked with a device date of the 2nd of that month, gives
                                ' "Error_SMime_File". An expiry on the device date itself still
                                ' passes.
                                If (CDate(myVerCert.GetExpirationDateString()) < CDate(devDate)) Then
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                ' The Finally block resets the certificate even when CDate throws.
                                ' The exception itself still reaches the caller.
                                myVerCert.Reset()
                                myVerCert = Nothing
                            End Try
                        End If
                    End With

                End If
            End If
            If strErrorResource = "" Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Validates every registered entry of an imported collection against the given box ID and
        ''' device date. An entry that fails keeps its values and only has its EditFlag changed.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As Device.Address.CAbbrCollection _
                                       , ByVal sUseBoxID As String _
                                       , ByVal devDate As String)

            ' One variable is shared by all calls. Validator clears it at the start of each call,
            ' so one entry's error never carries over to the next.
            Dim strErrorResource As String = ""
            Dim objAbbr As v4.DataObjectV40.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                With objAbbr
                    ' Only registered entries are checked. Failing ones are flagged OnError but keep
                    ' their imported values, so they still show in the list.
                    If .IsEntry Then
                        If Validator(objAbbr, strErrorResource, sUseBoxID, devDate) = False Then

                            ' UserLibからインポート場合、Errorの場合、CSVファイルから取得した値はそのまま
                            ' リストに表示されるように　データをError状態にする。
                            .EditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Data Converter for JapaneseRelease
        ''' </summary>
        ''' <param name="objAbbrCollection">Import Data</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As Device.Address.CAbbrCollection)

            ' Each entry whose search key is one of the ten values tested in IsJapaneseSearchKey
            ' is rewritten to "Other". All other keys are left as they are.
            For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then objAbbr.SearchKey = "Other"
            Next

        End Sub

        ''' <summary>
        ''' The test is an exact match against ten fixed key strings. Any other value, including an
        ''' empty one, returns False.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As Device.Address.CAbbr) As Boolean

            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
            End Select
            Return False

        End Function

        ''' <summary>
        ''' Data Converter for JapaneseRelease For Old Version!!!
        ''' </summary>
        ''' <param name="objAbbrCollection">Import Data</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As v2.DataObject.Device.Address.CAbbrCollection)

            ' This is the same rewrite as the v4 overload above, applied to v2 entries before they
            ' are converted.
            For Each objAbbr As v2.DataObject.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then objAbbr.SearchKey = "Other"
            Next

        End Sub

        ''' <summary>
        ''' This uses the same ten keys as the v4 overload. The two lists must be kept identical.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As v2.DataObject.Device.Address.CAbbr) As Boolean

            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
            End Select
            Return False

        End Function

		''' <summary>
		''' Splits a collection into entries and empty rows by edit flag. All three counts are reset
		''' first, so the ByRef values passed in do not matter.
		''' </summary>
		Public Shared Sub DataCount(ByVal objAbbrCollection As DataObjectV40.Device.Address.CAbbrCollection _
									, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
			intEntryCount = 0
			intEmptyCount = 0
			intErrorCount = 0
			' Only Registered, Modified and Appended count as entries. Every other flag, including OnError and
			' NotRegistered, ends up in the empty count. Example: 100 rows with 60 in those states give
			' 60 entries and 40 empty.
			For Each objAbbr As DataObjectV40.Device.Address.CAbbr In objAbbrCollection
				Select Case objAbbr.EditFlag
					Case Common.CEnumDefine.EEditFlag.Registered, _
						Common.CEnumDefine.EEditFlag.Modified, _
						Common.CEnumDefine.EEditFlag.Appended
						intEntryCount += 1

				End Select
			Next

			' Empty rows are derived rather than counted: the collection size minus the entries.
			' An empty collection therefore gives 0 and 0.
			intEmptyCount = objAbbrCollection.Count() - intEntryCount

		End Sub

        ''' <summary>
        ''' Appends ten send-mode names in a fixed order to the given array. If the array already
        ''' holds items, the names go after them. If it is Nothing, a new array is created.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList As String() _
                                             , ByVal objParameterInfo As CParameterInfo _
                                             , ByVal objDeviceInfo As DataObjectV40.CDevice)

            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
			AddSendModeList(strSendModeList, "Ftp")
			AddSendModeList(strSendModeList, "WebDav")
			AddSendModeList(strSendModeList, "Smb")
            AddSendModeList(strSendModeList, "IPAddressFax")
            AddSendModeList(strSendModeList, "SipFax")
            AddSendModeList(strSendModeList, "Ifax")
            AddSendModeList(strSendModeList, "Box")
            AddSendModeList(strSendModeList, "None")

        End Sub

        ''' <summary>
        ''' The array grows one slot per call. Example: for an array of length 3, UBound is 2, so
        ''' intCount is 3 and ReDim Preserve gives length 4 with the new mode at index 3.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)

            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                Dim intCount As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intCount)
                strSendModeList(intCount) = strSendMode
            End If

        End Sub


        ''' <summary>
        ''' Both wrappers just forward to the collection's own IsEdited and IsError properties.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objAbbrCollection As Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsEdited
        End Function

        Public Shared Function IsError(ByVal objAbbrCollection As Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsError
        End Function

		''' <summary>
		''' Places each v2 source entry into the next NotRegistered row at or after intEditStartRow. Rows
		''' already filled are never overwritten and no row is used twice. Returns how many entries
		''' were placed; entries left over when free rows run out are dropped. Example: start 5,
		''' free rows 5 and 7, 3 sources gives a return of 2.
		''' </summary>
		Public Shared Function AddressAbbr(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As DataObjectV40.Device.Address.CAbbrCollection, _
											   ByVal intEditStartRow As Integer) As Integer
			' This holds the first row to search. After each placement it moves to the row after
			' the one just used, so later sources never look at earlier rows again.
			Dim intRemainingAbbrItemNumber As Integer = intEditStartRow
			AddressAbbr = 0
			Dim strErrorResource As String = ""

			For intLoop As Integer = 0 To objFromData.Count - 1
				For intRow As Integer = intRemainingAbbrItemNumber To objToData.Count - 1
					If objToData(intRow).EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then

						' The source entry is marked Modified and takes the target row's AbbrNo
						' before conversion, so the converted v4 entry carries the number of the
						' slot it fills.
						objFromData.Item(intLoop).EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
						objFromData.Item(intLoop).AbbrNo = objToData.Item(intRow).AbbrNo

						' コンバート
                        objToData(intRow) = DataConvertV40.UnityToUnity.V20toV40.Address.CAbbr.ConvertItem(objFromData.Item(intLoop), Nothing)

                        ' Validation uses the current time as the device date. A failing entry is
                        ' still placed and counted, but marked OnError.
                        If Not Validator(objToData(intRow), strErrorResource, Boolean.TrueString, Now.ToString) Then
                            objToData.Item(intRow).EditFlag = Common.CEnumDefine.EEditFlag.OnError
						End If

						intRemainingAbbrItemNumber = intRow + 1

						AddressAbbr += 1
						Exit For
					End If
				Next
			Next

		End Function

#Region "Size & Name List 2004.9.8"
        ''' <summary>
        ''' Builds the comm-line combo items. The keys None, Line1 and Line2 are the stored values,
        ''' and the display text comes from resources. "Line1" is also the value GetPasteEnableData
        ''' forces on single-line devices.
        ''' </summary>
        Public Shared Function GetComLineItemList() As ArrayList

            Dim objArray As New ArrayList
            With objArray
                .Add(New CComboBoxListItem("None", CResource.GetResource("CommLine_None", "", "")))
                .Add(New CComboBoxListItem("Line1", CResource.GetResource("CommLine_1", "", "")))
                .Add(New CComboBoxListItem("Line2", CResource.GetResource("CommLine_2", "", "")))
            End With

            Return objArray
        End Function
#End Region


        ' ソーステキスト用関数


        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            ' Column indexes 0 to 6 line up with the SUBITEM_ constants. Widths and alignments are
            ' passed as they are given here.
            Dim objListColumnCollection As New CListView.CListColumnCollection

            With objListColumnCollection
				.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(4, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(5, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(6, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView
                ' ListView.Clear removes both items and columns, so the columns are rebuilt from
                ' the collection in its order and any existing rows must be added again
                ' afterwards.
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

        ''' <summary>
        ''' Returns copies of the clipboard entries that the target device can accept. Whether an
        ''' entry is kept depends on its send mode and on the device's support flags. Entries that
        ''' are not kept are left out, and the clipboard collection itself is not changed.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal objClipAbbrCollection As v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal objMyDeviceInfo As DataObjectV40.CDevice, ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal objParameterInfo As CParameterInfo) As v4.DataObjectV40.Device.Address.CAbbrCollection

            Dim objPasteEnableCollection As New DataObjectV40.Device.Address.CAbbrCollection
            Dim objPasteableAbbr As v4.DataObjectV40.Device.Address.CAbbr

            For Each objClipAbbr As v4.DataObjectV40.Device.Address.CAbbr In objClipAbbrCollection

                ' This is reset for each entry, so a mode that sets nothing leaves it Nothing and
                ' that entry is skipped.
                objPasteableAbbr = Nothing

                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Select Case objClipAbbr.WhatIsMySendMode
                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.Box

                            ' A Box entry is kept only when it is pasted back into the same
                            ' device, which is judged by equal MAC addresses.
                            If (objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress) Then
                                objPasteableAbbr = objClipAbbr.Copy()
                            End If

                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.Fax

                            If .IsSupportFax Then
                                objPasteableAbbr = objClipAbbr.Copy()

                                ' When the fax line is set by hand and the device has no second
                                ' fax line, the entry is moved to Line1.
                                If objPasteableAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False Then
                                    If .IsSupportFax2nd = False Then
                                        objPasteableAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                                    End If
                                End If


                            End If
                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.Email
                            ' Email entries are always kept.
                            objPasteableAbbr = objClipAbbr.Copy()
                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.Ftp, DataObjectV40.Device.Common.CEnumDefine.SendModeType.Smb

                            If .IsSupportScan = True Then
                                objPasteableAbbr = objClipAbbr.Copy()
                            End If
                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.IFax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objPasteableAbbr = objClipAbbr.Copy()
                            End If

                        ' WebDav entries are never pasted. Any send mode not listed here is dropped
                        ' too.
                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.WebDav
                            ' do nothing

                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objPasteableAbbr = objClipAbbr.Copy()
                            End If

                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objPasteableAbbr = objClipAbbr.Copy()
                            End If
                        Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.WebDAV
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objPasteableAbbr = objClipAbbr.Copy()
                            End If


                    End Select

                    ' For a paste into a different device, the reference licence is switched to
                    ' "Level" with the source's level. A group number of "0" becomes "1"; any
                    ' other group number is kept.
                    If Not IsNothing(objPasteableAbbr) Then

                        '同一Mac⇒異なるMac
                        If (objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress) Then
                            objPasteableAbbr.ReferLicence.UseReferLicence = "Level"
                            objPasteableAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel
                            If objPasteableAbbr.ReferLicence.ReferGroupNo = "0" Then
                                objPasteableAbbr.ReferLicence.ReferGroupNo = "1"
                            End If
                        End If

                        If objPasteableAbbr IsNot Nothing Then
                            ' A further copy is stored, so the returned collection shares no
                            ' objects with the clipboard.
                            objPasteEnableCollection.Add(objPasteableAbbr.Copy())
                        End If
                    End If

                End With
            Next

            ' In any market area other than Japan, Japanese search keys of the pasted entries are
            ' turned into "Other".
            If Not objMyDeviceInfo.WhatIsMyMarketArea = DataObjectV40.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                ConvertItemData(objPasteEnableCollection)
            End If


            Return objPasteEnableCollection

        End Function

#Region " LinkCancelToGroupAndProgram "
        ''' <summary>
        ''' Runs when an edited entry's send mode changes. It returns OK without asking when the
        ''' entry is NotRegistered or its send group did not change. Otherwise it asks the user, and
        ''' on No returns No without changing anything. On Yes it removes the entry from dial groups
        ''' and program keys whose send group no longer matches, then refreshes the list view.
        ''' </summary>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As v4.DataObjectV40.Device.Address.CAbbr, ByVal objEditAbbr As v4.DataObjectV40.Device.Address.CAbbr, ByVal objGroupAbbrCollection As v4.DataObjectV40.Device.Address.CGroupAbbrCollection, ByVal objProgramKeyCollection As v4.DataObjectV40.Device.Address.CProgramKeyCollection, ByVal objParameterInfo As v4.Plugin.iOpPh10Plugin.GUI.CParameterInfo) As System.Windows.Forms.DialogResult

            Dim intGroupAbbrNo As Integer
            Dim intAbbrNoItems As Integer

            ' The send groups of the original and edited entries are compared, not their modes.
            ' Example: switching from Ftp to Smb stays in Scan and does not prompt, while Ftp to
            ' Fax does.
            Dim objOriSendGroup As Common.CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            Dim objEditSendGroup As Common.CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)


            If objEditAbbr.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then
                Return System.Windows.Forms.DialogResult.OK
            End If

            If objEditSendGroup = objOriSendGroup Then
                Return System.Windows.Forms.DialogResult.OK
            End If

            Dim objMessageBox As New CMessageBox(objParameterInfo.MessageBoxTitle)

            ' メッセージ
            If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = System.Windows.Forms.DialogResult.No Then
                Return System.Windows.Forms.DialogResult.No
            End If

            ' in case of changing commGroup of address to difference commGroup of dialGroup - start
            ' グループからのキャンセル処理

            For Each objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr In objGroupAbbrCollection
                With objGroupAbbr
                    ' Only groups in an entry or error state are looked at.
                    If .IsEntry Or .IsError Then

                        'Change CommGroup
                        If objEditSendGroup = Common.CEnumDefine.SendGroupType.DoNotCare Then

                        ' When the edited entry's group is DoNotCare, the empty branch above
                        ' leaves every group untouched. Otherwise only groups of a different send
                        ' group are changed.
                        ElseIf .WhatIsMySendGroup <> objEditSendGroup Then

                            'Get DialGroupNo
                            intGroupAbbrNo = -1

                            'Get Item number in List()
                            intAbbrNoItems = .AbbrNoList.Count

                            'Loop list that found DialGroupNo have been changed OR AbbrNo that find address deleted
                            For intRow As Integer = 0 To intAbbrNoItems - 1
                                ' The numbers are compared as integers. Only the first matching
                                ' position is removed, because the loop exits on the first match.
                                If CType(.AbbrNoList(intRow), Integer) = CType(objEditAbbr.AbbrNo, Integer) Then
                                    intGroupAbbrNo = intRow
                                    Exit For
                                End If
                            Next
                            'if found AbbrNo
                            If intGroupAbbrNo <> -1 Then
                                .AbbrNoList.RemoveAt(intGroupAbbrNo)
                                ' A group that was Appended becomes Registered once its member list
                                ' changes.
                                If .EditFlag = Common.CEnumDefine.EEditFlag.Appended Then
                                    .EditFlag = Common.CEnumDefine.EEditFlag.Registered
                                End If
                                'decrease itemNumbers
                                intAbbrNoItems -= 1
                            End If

                            ' The count is checked after any removal. A group whose member list is
                            ' empty at this point is deleted together with its related program
                            ' keys.
                            If intAbbrNoItems = 0 Then
                                'Delete dialGroup
                                CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                            End If
                        End If
                    End If
                End With
            Next

            ' In case of changing commGroup of address to difference commGroup of ProgramKey
            For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' A program key is deleted when it targets an address entry by this AbbrNo and
                    ' its send group differs from the edited entry's group, which must not be
                    ' DoNotCare.
                    If .IsEntry Or .IsError Then        ' View entry and error status

                        ' when exist ProgramKey that contains deleted DialAbbr,then Delete the ProgramKey
                        If objEditSendGroup <> Common.CEnumDefine.SendGroupType.DoNotCare AndAlso .WhatIsMySendGroup() <> objEditSendGroup AndAlso _
                            .WhatIsMySendMode = Common.CEnumDefine.SendModeType.Abbr AndAlso CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(objEditAbbr.AbbrNo, Integer) Then

                            CProgramKey.DeleteProgramKey(objProgramKey)
                        End If
					End If
				End With
			Next     ' In case of changing commGroup of address to difference commGroup of ProgramKey

			' in case of changing commGroup of address to difference commGroup of dialGroup - end
            objParameterInfo.UpdateListViewByDeleteSpeedDial()

            Return System.Windows.Forms.DialogResult.OK

        End Function


        ''' <summary>
        ''' Ftp and Smb share a group, and Fax has its own. Email, Ifax, Abbr, GroupAbbr,
        ''' UniversalSend, None and "" all count as DoNotCare. SipFax, IPAddressFax and any unlisted mode
        ''' return the enum's default (zero) value.
        ''' </summary>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As Common.CEnumDefine.SendGroupType

            ' The mode string from AddressInfo.SendMode is matched exactly against the listed
            ' names.
            Select Case strSendMode

                Case "Email"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                ' Ftp and Smb share the Scan group, so moving an entry between them never unlinks
                ' it from dial groups or program keys.
                Case "Ftp", "Smb"
                    Return Common.CEnumDefine.SendGroupType.Scan

                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax

                Case "Box"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case "Ifax"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case "Abbr"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case "GroupAbbr"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case "UniversalSend"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case "None"
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case ""

                    Return Common.CEnumDefine.SendGroupType.DoNotCare

                Case "SipFax"

                Case "IPAddressFax"


            End Select

        End Function
#End Region

#Region "ConvertSendMode"

        ''' <summary>
        ''' When the target mode is Fax, the routine does nothing. When it is SipFax, every entry in
        ''' the collection is switched, whatever its current mode. Any other target mode also leaves
        ''' the collection unchanged.
        ''' </summary>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As Device.Address.CAbbrCollection _
                                             , ByVal _SendMode As Common.CEnumDefine.SendModeType _
                                             , ByVal _TargetModel As Common.CEnumDefine.TargetModelType)

            If _SendMode = Common.CEnumDefine.SendModeType.Fax Then
                Exit Sub
            End If

            'Sipfax -- IP address fax
            If _SendMode = Common.CEnumDefine.SendModeType.SipFax Then
                For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                    With objAbbr
                        .SendConfiguration.AddressInfo.SendMode = Common.CEnumDefine.SendModeType.SipFax.ToString()
                        ' The fax phone number is copied into the SipFax settings before it is
                        ' cleared. Doing these in the other order would lose the number.
                        .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = .SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
                        ' The network-fax model is set from the target model's enum name.
                        .FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString()
                    End With
                Next
            End If
        End Sub

#End Region

#Region "Delete for Old Version"

        ''' <summary>
        ''' Appends one converted v4 entry per v2 entry, in order. The destination is not cleared
        ''' first, so existing items stay ahead of the new ones.
        ''' </summary>
        Public Shared Sub ConvertCollection(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As DataObjectV40.Device.Address.CAbbrCollection)

            For intLoop As Integer = 0 To objFromData.Count - 1
                objToData.Add(DataConvertV40.UnityToUnity.V20toV40.Address.CAbbr.ConvertItem(objFromData.Item(intLoop), Nothing))

            Next

        End Sub

		''' <summary>
		''' This works like the v2 overload, placing each source into the next NotRegistered row
		''' from intEditStartRow onward. The difference is that the source object itself is put into
		''' the row without conversion, so the source and destination share that entry.
		''' </summary>
		Public Shared Function AddressAbbr(ByVal objFromData As DataObjectV40.Device.Address.CAbbrCollection, ByVal objToData As DataObjectV40.Device.Address.CAbbrCollection, _
											   ByVal intEditStartRow As Integer) As Integer
			Dim intRemainingAbbrItemNumber As Integer = intEditStartRow
			AddressAbbr = 0
			Dim strErrorResource As String = ""

			For intLoop As Integer = 0 To objFromData.Count - 1
				For intRow As Integer = intRemainingAbbrItemNumber To objToData.Count - 1
					If objToData(intRow).EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then

						objFromData.Item(intLoop).EditFlag = Common.CEnumDefine.EEditFlag.Modified
						objFromData.Item(intLoop).AbbrNo = objToData.Item(intRow).AbbrNo

						objToData(intRow) = objFromData(intLoop)
						' An entry marked as having S/MIME but with no S/MIME settings is
						' downgraded to "NoExist". Otherwise its settings take the slot's AbbrNo,
						' and this is done before validation.
						If objToData(intRow).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
							' SMimeデータ有の場合、SMimeを設定
							If objToData(intRow).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
								' NoEXIST扱い
								objToData(intRow).SendConfiguration.AddressInfo.SmimeData = "NoExist"
							Else
								' 登録時は設定されたキーワードにＡｄｄｒＮｏを設定する
								objToData(intRow).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(intRow).AbbrNo
							End If
						End If

						' As in the v2 overload, a failing entry is still placed and counted, but
						' marked OnError.
						If Not Validator(objToData(intRow), strErrorResource, Boolean.TrueString, Now.ToString) Then
							objToData.Item(intRow).EditFlag = Common.CEnumDefine.EEditFlag.OnError
						End If

                        intRemainingAbbrItemNumber = intRow + 1

                        AddressAbbr += 1
                        Exit For
                    End If
                Next
            Next

        End Function

#End Region


    End Class
End Namespace
