Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl

Namespace Utility
    ''' <summary>
    ''' Every member is Shared, so the class is used without an instance. Inside it the bare name
    ''' CProgramKey means this helper class, so the data object is always written with its full
    ''' path, DataObjectV65.Device.Address.CProgramKey.
    ''' </summary>
    Public Class CProgramKey

#Region " Scanner Constant "

        ''' <summary>
        ''' Sub-item indexes of the program-key list view. CreateListColumns passes each one as its
        ''' column's index, so status is column 0 and address column 4; changing a value here moves
        ''' the column built for it.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4

#End Region

        Public Enum SendGroupType
            All
            Scan
            Fax
        End Enum

        ''' <summary>
        ''' Check Program Key Data Validation
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <param name="strErrorResource"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, _
                                         ByRef strErrorResource As String, _
                                         ByVal strUseBoxID As String, _
                                         ByVal blnDoSendTypeNoneCheck As Boolean, _
                                         ByVal devDate As String, _
                                         ByVal IsPrefixSuffix As Boolean) As Boolean
            ' The error text is cleared on entry, so whatever the caller passed in never survives
            ' into the result. Each failure found below is reported through this ByRef string, and
            ' the final return tests nothing else.
            strErrorResource = ""
            If strErrorResource = "" Then
                'for resolute error case.
                Validater.ErrorItem_ABBR = Fixed.ABBR.AbbrNo
                Validater.ErrorStatus = Fixed.ERR_STATUS.Necessary
                If Validater.Execute(objProgramKey, IsPrefixSuffix) = False Then
                    ' Only the first entry of ErrorLists is reported; its ErrorStatus and
                    ' ErrorFormatPatternValue are turned into a resource key by
                    ' CValidateError.ToResource.
                    Dim objErrorItem As ErrorListItem = CType(Validater.ErrorLists.Item(0), ErrorListItem)
                    strErrorResource = CValidateError.ToResource(objErrorItem.ErrorStatus, objErrorItem.ErrorFormatPatternValue)
                End If
                ' A failure here returns at once, so none of the colour, send-mode or S/MIME
                ' checks run for a key that fails Execute.
                If strErrorResource <> "" Then
                    'Resolution error, OK
                    Return False
                End If
            End If

            ' The colour check runs only when the caller asks for it; ImportDataValidator passes
            ' False. A key aimed at a Color target model with scan settings disabled fails
            ' straight away with Error_ModelTypeColor, before any send-mode check.
            If blnDoSendTypeNoneCheck = True Then
                If (objProgramKey.WhatIsMyTargetModel = Common.CEnumDefine.TargetModelType.Color) AndAlso _
                    (objProgramKey.IsEnableScanSetting = False) Then
                    ' Each check after Execute sets ErrorItem_ABBR to
                    ' SendConfiguration_AddressInfo_SendMode and ErrorStatus to FormatPattern
                    ' along with its resource key, so both Validater properties keep those values
                    ' after the call.
                    Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                    Validater.ErrorStatus = Fixed.ERR_STATUS.FormatPattern
                    strErrorResource = "Error_ModelTypeColor"
                    Return False
                End If
            End If

            ' Only Box and None get a send-mode check here; every other mode goes on to the S/MIME
            ' step. Unlike the earlier failures these cases do not return early: the method falls
            ' through and the final test on strErrorResource decides the result.
            Select Case objProgramKey.WhatIsMySendMode
                Case Common.CEnumDefine.SendModeType.Box
                    ' An empty strUseBoxID skips the box check, so a Box-mode key then passes this
                    ' step whatever its address info holds. CheckNeccesaryBox receives the address
                    ' info and the error string; whatever it leaves in that string is what the
                    ' later S/MIME guard and the final return test.
                    If strUseBoxID <> "" Then
                        Call CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                    End If

                Case Common.CEnumDefine.SendModeType.None
                    ' With the check enabled, a None-mode key fails only when communication and
                    ' scan settings are both disabled; either one enabled lets it pass. And
                    ' evaluates both properties every time.
                    If blnDoSendTypeNoneCheck = True Then
                        If (objProgramKey.IsEnableCommunicationSetting = False) And _
                            (objProgramKey.IsEnableScanSetting = False) Then
                            Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = Fixed.ERR_STATUS.FormatPattern
                            strErrorResource = "Error_NoneSendMode"
                        End If
                    End If
            End Select
            'SMIME Certificate date check
            If strErrorResource = "" Then
                ' The certificate check runs only for an Email-mode key that has passed every
                ' check above and whose SmimeData is exactly "Exist". The certificate is built
                ' from SmimeSetting.CertData; bad data makes the constructor throw before the Try
                ' is entered.
                If objProgramKey.WhatIsMySendMode = Common.CEnumDefine.SendModeType.Email Then
                    With objProgramKey.SendConfiguration.AddressInfo
                        If (.SmimeData = "Exist") Then
                            Dim objX509Certificate As New Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' Both sides are converted to Date and compared with a strict
                                ' less-than: an expiry one day before devDate fails with
                                ' Error_SMime_File, while an expiry equal to devDate passes. If
                                ' either string cannot be converted, CType throws and the
                                ' exception leaves Validator; the Finally only drops the local
                                ' reference.
                                If (CType(objX509Certificate.GetExpirationDateString(), Date) < CType(devDate, Date)) Then
                                    Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                    Validater.ErrorStatus = Fixed.ERR_STATUS.FormatPattern
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                objX509Certificate = Nothing
                            End Try
                        End If
                    End With
                End If
            End If

            ' Success depends only on the error string: a non-empty value from any check above
            ' gives False, and an empty one gives True.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' validate data collection to turn to error data
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
            ' strError only holds Validator's resource key for each key in turn; it is not
            ' returned, so callers learn about failures through EditFlag alone.
            Dim strError As String = ""
            ' Keys whose IsEntry is false are skipped and keep their flag. blnDoSendTypeNoneCheck
            ' is passed as False, so an import never fails a key with Error_ModelTypeColor or
            ' Error_NoneSendMode; it can still fail on Execute, on the box check when sUseBoxID is
            ' set, and on the S/MIME expiry against devDate.
            For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .IsEntry() Then
                        ' A failing key is flagged OnError, which DataCount does not count as an
                        ' entry; a passing key keeps its flag. strError is reused across the loop,
                        ' but Validator clears it on every call.
                        If Validator(objProgramKey, strError, sUseBoxID, False, devDate, IsPrefixSuffix) = False Then
                            .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub
        ''' <summary>
        ''' Count empty data and error data
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="intEntryCount"></param>
        ''' <param name="intEmptyCount"></param>
        ''' <param name="intErrorCount"></param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            ' All three outputs are zeroed first, so the values the caller passes in never matter.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' Keys are classed by EditFlag alone; IsEntry and Validator are not consulted here, so
            ' a key's count reflects whatever flag earlier steps left on it.
            For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                Select Case objProgramKey.EditFlag
                    ' Only Registered, Appended and Modified count as entries. NotRegistered, Deleted,
                    ' OnError, OnErrorDuplicate and any other flag fall into the empty count.
                    Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified
                        intEntryCount = intEntryCount + 1
                End Select
            Next

            ' Empty is the remainder of the collection: 10 keys with 6 counted entries give
            ' intEntryCount 6 and intEmptyCount 4, so entry plus empty always equals Count.
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount

        End Sub

        ''' <summary>
        ''' Get List of SendMode
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <remarks></remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As CParameterInfo, ByVal strSendGroup As String, ByVal objDeviceInfo As DataObjectV65.CDevice)
            ' Modes are appended to whatever strSendModeList already holds, in this fixed order.
            ' Starting from Nothing the array ends with 13 strings when Box is supported and 12
            ' otherwise, the last one always the empty string.
            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
            AddSendModeList(strSendModeList, "Ftp")
            AddSendModeList(strSendModeList, "WebDav")
            AddSendModeList(strSendModeList, "Smb")
            AddSendModeList(strSendModeList, "IPAddressFax")
            AddSendModeList(strSendModeList, "SipFax")
            AddSendModeList(strSendModeList, "Ifax")
            ' Box is offered only when objParameterInfo reports box support for objDeviceInfo. It
            ' sits between Ifax and Abbr, so the indexes of Abbr, GroupAbbr, None and the empty
            ' entry shift by one depending on the device.
            If objParameterInfo.IsSupportBox(objDeviceInfo) Then
                AddSendModeList(strSendModeList, "Box")
            End If
            AddSendModeList(strSendModeList, "Abbr")
            AddSendModeList(strSendModeList, "GroupAbbr")
            AddSendModeList(strSendModeList, "None")
            AddSendModeList(strSendModeList, "")    'For Empty Value in LinkEditor
        End Sub

        ''' <summary>
        ''' Add Item to List of SendMode
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <param name="strSendMode"></param>
        ''' <remarks></remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            ' A Nothing array becomes a one-element array holding just the new mode.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                ' Otherwise the array grows by exactly one slot per call through ReDim Preserve,
                ' which keeps the existing strings: an array with UBound 1 holding Email and Fax
                ' becomes UBound 2 with the new mode at index 2. Each call reallocates the array,
                ' so building n items costs n resizes.
                Dim EndIndex As Integer = UBound(strSendModeList)
                EndIndex = EndIndex + 1
                ReDim Preserve strSendModeList(EndIndex)   'Resize Array Value
                strSendModeList(EndIndex) = strSendMode
            End If
        End Sub

        ''' <summary>
        ''' Check Master Data is Edited or not
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            ' Both IsEdited and IsError forward to the collection's own methods, so what counts as
            ' edited or in error is decided by CProgramKeyCollection.
            Return objProgramKeyCollection.IsEdited()
        End Function

        ''' <summary>
        ''' Check Master Data is Error or not
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            Return objProgramKeyCollection.IsError()
        End Function

        ''' <summary>
        ''' Remove Abbr Data
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String)
            ' A non-numeric strAbbrNo does nothing. Matching compares integers, so "007" and "7"
            ' name the same abbreviation; an Abbr-mode key whose own AbbrNo cannot be converted
            ' makes CInt throw, and nothing here catches it, leaving keys already processed
            ' changed.
            If IsNumeric(strAbbrNo) = True Then
                For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.Abbr Then
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                ' The flag is read before SetDefault(False) runs, and this saved
                                ' copy, not whatever the key holds afterwards, decides the final
                                ' flag in the Select below.
                                Dim editFlag As Common.CEnumDefine.EEditFlag = .EditFlag
                                .SetDefault(False) 'Call for update Editflag
                                ' A Appended key returns to NotRegistered. Every other earlier flag,
                                ' including OnError and OnErrorDuplicate, becomes Deleted.
                                Select Case editFlag
                                    Case Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        .EditFlag = Common.CEnumDefine.EEditFlag.Deleted
                                End Select
                            End If
                        End If
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Check Abbr Data is Referred in Program key Link
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                                    ByVal strAbbrNo As String, _
                                                    ByVal objGroupAbbrCollection As CGroupAbbrCollection) As Boolean
            ' The result starts False and turns True only on a match, so a non-numeric strAbbrNo,
            ' an empty collection or an exception raised during the scan all give False.
            Dim bolReturn As Boolean = False

            ' Any exception inside the scan, such as CInt on a key whose stored number is not
            ' numeric, is swallowed and ends the whole scan, so later keys are never looked at.
            ' bolReturn is set True only immediately before leaving, so a caught exception always
            ' yields False.
            Try
                If IsNumeric(strAbbrNo) = True Then
                    ' Keys are scanned in collection order and the first link found ends the
                    ' search. An Abbr-mode key links when its AbbrNo equals strAbbrNo as integers;
                    ' a GroupAbbr-mode key links when its group, looked up by number, lists that
                    ' abbreviation. Keys in any other mode are never checked.
                    For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                        With objProgramKey
                            If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.Abbr Then
                                If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                    bolReturn = True
                                    Exit For
                                End If
                            ElseIf .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr Then
                                Dim objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr = Nothing
                                ' A group number not found in objGroupAbbrCollection gives
                                ' Nothing, and the key is passed over rather than counted as a
                                ' link.
                                objGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                                If objGroupAbbr Is Nothing = False Then
                                    ' Members are scanned from last to first; the order does not
                                    ' change the answer. Exit Try leaves the inner and outer loops
                                    ' together on the first match, which a single Exit For could
                                    ' not do from inside the nested loop.
                                    For idx As Integer = (objGroupAbbr.AbbrNoList.Count - 1) To 0 Step -1
                                        If CInt(objGroupAbbr.AbbrNoList.Item(idx)) = CInt(strAbbrNo) Then
                                            bolReturn = True
                                            Exit Try
                                        End If
                                    Next
                                End If
                            End If
                        End With
                    Next
                End If
            Catch ex As Exception
            End Try

            Return bolReturn
        End Function

        ''' <summary>
        ''' Remove Group Abbr Data
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strGroupAbbrNo"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String)
            ' Same pattern as RemoveAbbrData for GroupAbbr-mode keys: the match is on GroupAbbrNo
            ' as an integer, Appended goes back to NotRegistered and every other saved flag,
            ' NotRegistered included, becomes Deleted. Only keys that point at the group directly
            ' are reset; a non-convertible GroupAbbrNo on such a key makes CInt throw uncaught.
            If IsNumeric(strGroupAbbrNo) = True Then
                For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr Then
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                ' The flag must be captured before SetDefault(False); the Select
                                ' below works only from this saved copy.
                                Dim editFlag As Common.CEnumDefine.EEditFlag = .EditFlag
                                .SetDefault(False) 'Call for update Editflag
                                Select Case editFlag
                                    Case Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        .EditFlag = Common.CEnumDefine.EEditFlag.Deleted
                                End Select
                            End If
                        End If
                    End With
                Next
            End If

        End Sub

        ''' <summary>
        ''' Check Group Abbr Data is Referred in Program key Link or not
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strGroupAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                                        ByVal strGroupAbbrNo As String) As Boolean
            ' Only direct GroupAbbr-mode links count; there is no membership lookup as in
            ' IsFoundLinkAbbrData. Non-numeric input gives False, and any exception, such as a key
            ' whose GroupAbbrNo cannot be converted, is swallowed, ends the scan and also gives
            ' False.
            Dim bolReturn As Boolean = False

            Try
                If IsNumeric(strGroupAbbrNo) = True Then
                    For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                        With objProgramKey
                            If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr Then
                                If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                    bolReturn = True
                                    Exit For
                                End If
                            End If
                        End With
                    Next
                End If
            Catch ex As Exception
            End Try

            Return bolReturn

        End Function


#Region " CreateStructureOfParameter "

        ''' <summary>
        ''' CreateStructureOfParameter
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            ' The list depends only on the key's send group: four fax resolutions for Fax, four
            ' dpi settings for Scan, and an empty list for any other group such as All. Each item
            ' pairs the value stored in the key with a label looked up from resources at call
            ' time.
            Dim objList As New ArrayList

            Select Case objProgramKey.WhatIsMySendGroup
                Case Common.CEnumDefine.SendGroupType.Fax
                    With objList
                        .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal")))
                        .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine")))
                        .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine")))
                        .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine")))
                    End With
                Case Common.CEnumDefine.SendGroupType.Scan
                    With objList
                        .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200")))
                        .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300")))
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600")))
                    End With
            End Select

            Return objList
        End Function

        ''' <summary>
        ''' CreateStructureOfParameter
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList

            ' Fax keys get a list chosen by send mode: IPAddressFax and SipFax get one format
            ' picked by target model, Ifax gets Tiff only, and every other fax mode gets Pdf and
            ' Tiff. Scan keys get four formats, and any other send group an empty list.
            Select Case objProgramKey.WhatIsMySendGroup
                Case Common.CEnumDefine.SendGroupType.Fax
                    With objList
                        Select Case objProgramKey.WhatIsMySendMode
                            Case Common.CEnumDefine.SendModeType.IPAddressFax, Common.CEnumDefine.SendModeType.SipFax
                                ' Color targets get Pdf only and MonoChrome targets Tiff only; a
                                ' target model that is neither leaves the list empty for these two
                                ' modes.
                                Select Case objProgramKey.WhatIsMyTargetModel
                                    Case Common.CEnumDefine.TargetModelType.Color
                                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                    Case Common.CEnumDefine.TargetModelType.MonoChrome
                                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                                End Select
                            Case Common.CEnumDefine.SendModeType.Ifax
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                            Case Else
                                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        End Select
                    End With
                Case Common.CEnumDefine.SendGroupType.Scan
                    With objList
                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                    End With
            End Select

            Return objList
        End Function

        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList

            With objList
                ' Scan keys get nine original-image types; every other send group gets only the
                ' first four, in the same order, so indexes 0 to 3 mean the same in both lists.
                If objProgramKey.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                    .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                    .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                    .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                    .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                    .Add(New CComboBoxListItem("Map", CResource.GetResource("OriginalImage_Map")))
                    .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
                    .Add(New CComboBoxListItem("FieryScan", CResource.GetResource("OriginalImage_FieryScan")))
                Else
                    .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                    .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                    .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                End If
            End With

            Return objList
        End Function

        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))

                ' FullColor and Grayscale are always offered; Black is added only for Scan keys,
                ' so a non-scan list has two items and a scan list three.
                If objProgramKey.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))
                End If
            End With

            Return objList
        End Function

        Public Shared Function GetDensityItemList() As ArrayList
            Dim objList As New ArrayList

            ' Nine levels listed from 9 down to -9. The steps are uneven (9, 6, 4, 2, 0, -2, -4,
            ' -6, -9), so a combo index cannot be turned into a value by arithmetic; 0 sits at
            ' index 4.
            With objList
                .Add(New CComboBoxListItem("9", CResource.GetResource("Density_D4")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Density_D3")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("Density_D2")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("Density_D1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Density_N")))
                .Add(New CComboBoxListItem("-2", CResource.GetResource("Density_L1")))
                .Add(New CComboBoxListItem("-4", CResource.GetResource("Density_L2")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Density_L3")))
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Density_L4")))
            End With

            Return objList
        End Function

        Public Shared Function GetBackDensityItemList() As ArrayList
            Dim objList As New ArrayList

            ' Nine values from -2 up to 6 in steps of 1; the range is not centred on 0, which sits
            ' at index 2.
            With objList
                .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2")))
                .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("BackDensity_L5")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("BackDensity_L6")))
            End With

            Return objList
        End Function
        Public Shared Function GetColorGroundRemovalItemList() As ArrayList
            Dim objList As New ArrayList

            ' Nine values from -4 to 4 reusing the BackDensity resource keys: -2 to 4 carry the
            ' same labels as in GetBackDensityItemList, and -4 and -3 add the D4 and D3 labels.
            ' Here 0 sits at index 4.
            With objList
                .Add(New CComboBoxListItem("-4", CResource.GetResource("BackDensity_D4")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("BackDensity_D3")))
                .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2")))
                .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4")))
            End With

            Return objList
        End Function

        Public Shared Function GetBrightnessItemList() As ArrayList
            Dim objList As New ArrayList

            ' Nineteen values, every integer from -9 to 9, so the value at combo index i is i - 9
            ' and index 9 holds 0.
            With objList
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Brightness_M9")))
                .Add(New CComboBoxListItem("-8", CResource.GetResource("Brightness_M8")))
                .Add(New CComboBoxListItem("-7", CResource.GetResource("Brightness_M7")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Brightness_M6")))
                .Add(New CComboBoxListItem("-5", CResource.GetResource("Brightness_M5")))
                .Add(New CComboBoxListItem("-4", CResource.GetResource("Brightness_M4")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("Brightness_M3")))
                .Add(New CComboBoxListItem("-2", CResource.GetResource("Brightness_M2")))
                .Add(New CComboBoxListItem("-1", CResource.GetResource("Brightness_M1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Brightness_0")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("Brightness_P1")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("Brightness_P2")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("Brightness_P3")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("Brightness_P4")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("Brightness_P5")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Brightness_P6")))
                .Add(New CComboBoxListItem("7", CResource.GetResource("Brightness_P7")))
                .Add(New CComboBoxListItem("8", CResource.GetResource("Brightness_P8")))
                .Add(New CComboBoxListItem("9", CResource.GetResource("Brightness_P9")))
            End With

            Return objList
        End Function

        Public Shared Function GetSharpnessItemList() As ArrayList
            Dim objList As New ArrayList

            ' Seven values from -9 to 9 in steps of 3, so index i holds 3 × (i - 3): index 0 is
            ' -9, index 3 is 0 and index 6 is 9.
            With objList
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Sharpness_M3")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Sharpness_M2")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("Sharpness_M1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Sharpness_0")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("Sharpness_P1")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Sharpness_P2")))
                .Add(New CComboBoxListItem("9", CResource.GetResource("Sharpness_P3")))
            End With

            Return objList
        End Function

        Public Shared Function GetEncipherLevelItemList() As ArrayList
            Dim objList As New ArrayList

            ' Only Level1 and Level3 are offered, so index 1 holds Level3.
            With objList
                .Add(New CComboBoxListItem("Level1", CResource.GetResource("EncipherLevel_Level1")))
                .Add(New CComboBoxListItem("Level3", CResource.GetResource("EncipherLevel_Level3")))
            End With

            Return objList
        End Function

        Public Shared Function GetPermitChangeLevelItemList() As ArrayList
            Dim objList As New ArrayList

            ' Four types, Type1, Type2, Type3 and Type5; there is no Type4 value here, so index 3
            ' holds Type5.
            With objList
                .Add(New CComboBoxListItem("Type1", CResource.GetResource("PermitChangeLevel_Type1")))
                .Add(New CComboBoxListItem("Type2", CResource.GetResource("PermitChangeLevel_Type2")))
                .Add(New CComboBoxListItem("Type3", CResource.GetResource("PermitChangeLevel_Type3")))
                .Add(New CComboBoxListItem("Type5", CResource.GetResource("PermitChangeLevel_Type5")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampComDateTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Display order is Date1, Date4, Date2, Date5, Date3 rather than numeric, so the combo
            ' index and the digit in the value differ: index 1 is Date4 and index 4 is Date3.
            With objList
                .Add(New CComboBoxListItem("Date1", CResource.GetResource("DateStampComDateType1")))
                .Add(New CComboBoxListItem("Date4", CResource.GetResource("DateStampComDateType4")))
                .Add(New CComboBoxListItem("Date2", CResource.GetResource("DateStampComDateType2")))
                .Add(New CComboBoxListItem("Date5", CResource.GetResource("DateStampComDateType5")))
                .Add(New CComboBoxListItem("Date3", CResource.GetResource("DateStampComDateType3")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Three values; the no-time choice is stored as the word Off, not as CStr(False) as in
            ' the direction lists.
            With objList
                .Add(New CComboBoxListItem("Off", CResource.GetResource("DateStampComTimeTypeOff")))     'Index = 0
                .Add(New CComboBoxListItem("Time1", CResource.GetResource("DateStampComTimeType1")))
                .Add(New CComboBoxListItem("Time2", CResource.GetResource("DateStampComTimeType2")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList
            Dim objList As New ArrayList

            ' Values are CStr(False) and CStr(True), the strings "False" and "True", with "False"
            ' at index 0.
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("DateStampOnly1stPage_True")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampComColorTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Seven colours with Black first; the stored strings match the page-stamp and stamp
            ' colour lists, while each list draws its labels from its own resource keys.
            With objList
                .Add(New CComboBoxListItem("Black", CResource.GetResource("DateStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("DateStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("DateStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("DateStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("DateStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("DateStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("DateStampComColorMagenta")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Four character sizes from Point8 to Point14 in steps of two points; the page-stamp
            ' list uses the same values with its own labels.
            With objList
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("DateStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("DateStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("DateStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("DateStampComCharacterSizePoint14")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objList As New ArrayList

            With objList
                ' MarketArea must not be Nothing, since Equals is called on it, and the match is
                ' exact and case-sensitive, so only "Japan" picks the Japan labels. The stored
                ' values Serif and SunSerif are the same in both branches; the labels come from
                ' the PageStamp resource keys shared with GetPageStampCharacterTypeItemList.
                If MarketArea.Equals("Japan") Then
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan")))
                Else
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad")))
                End If

            End With

            Return objList
        End Function

        Public Shared Function GetDateStampPositionItemList() As ArrayList
            Dim objList As New ArrayList

            ' A 3 × 3 grid read row by row from the top, so index = row × 3 + column: CenterCenter
            ' is index 4 and RightBottom index 8.
            With objList
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("DateStampComPositionLeftTop")))
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("DateStampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("DateStampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("DateStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("DateStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("DateStampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("DateStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("DateStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("DateStampComPositionRightBottom")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
            Dim objList As New ArrayList

            ' The no-shift choice is stored as CStr(False), the string "False", so this value
            ' space mixes "False" with Left and Right.
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("DateStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("DateStampComHorizontalDirectionRight")))
            End With

            Return objList
        End Function

        Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
            Dim objList As New ArrayList

            ' Same shape as the horizontal list: "False" for no shift at index 0, then Top and
            ' Bottom.
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("DateStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampStartPrintItemList() As ArrayList
            Dim objList As New ArrayList

            ' Values are "False" for starting by page and "True" for starting by chapter, with
            ' "False" at index 0.
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampStartPage")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("PageStampStartChapter")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Same non-numeric order as the date-stamp type list: Page1, Page4, Page2, Page5,
            ' Page3, so index 4 holds Page3.
            With objList
                .Add(New CComboBoxListItem("Page1", CResource.GetResource("PageStampComDatePage1")))
                .Add(New CComboBoxListItem("Page4", CResource.GetResource("PageStampComDatePage4")))
                .Add(New CComboBoxListItem("Page2", CResource.GetResource("PageStampComDatePage2")))
                .Add(New CComboBoxListItem("Page5", CResource.GetResource("PageStampComDatePage5")))
                .Add(New CComboBoxListItem("Page3", CResource.GetResource("PageStampComDatePage3")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampCoverItemList() As ArrayList
            Dim objList As New ArrayList

            ' Three stored strings On, FrontOff and None; the cover list uses the word None for
            ' its last choice rather than Off.
            With objList
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCoverOn")))    'Index = 0
                .Add(New CComboBoxListItem("FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff")))
                .Add(New CComboBoxListItem("None", CResource.GetResource("PageStampComStampCoverNone")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampCopyInsertItemList() As ArrayList
            Dim objList As New ArrayList

            ' Three stored strings On, Off and Skip, in that order.
            With objList
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCopyInsertOn")))    'Index = 0
                .Add(New CComboBoxListItem("Off", CResource.GetResource("PageStampComStampCopyInsertOff")))
                .Add(New CComboBoxListItem("Skip", CResource.GetResource("PageStampComStampCopyInsertSkip")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampComColorTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Same seven colour values and order as the date-stamp list, labelled from the
            ' PageStamp resource keys.
            With objList
                .Add(New CComboBoxListItem("Black", CResource.GetResource("PageStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("PageStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("PageStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("PageStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("PageStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("PageStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("PageStampComColorMagenta")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("PageStampComCharacterSizePoint8")))      'Index = 0
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("PageStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("PageStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("PageStampComCharacterSizePoint14")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objList As New ArrayList

            ' Same rule as GetDateStampCharacterTypeItemList: exactly "Japan" picks the Japan
            ' labels, any other text the Abroad labels, and MarketArea must not be Nothing.
            With objList
                If MarketArea.Equals("Japan") Then
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan")))        'Index = 0
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan")))
                Else
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad")))        'Index = 0
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad")))
                End If
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampPositionItemList() As ArrayList
            Dim objList As New ArrayList

            ' Same 3 × 3 top-to-bottom grid order as the date-stamp positions, so the same index
            ' selects the same position in both lists.
            With objList
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("PageStampComPositionLeftTop")))          'Index = 0
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("PageStampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("PageStampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("PageStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("PageStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("PageStampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("PageStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("PageStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("PageStampComPositionRightBottom")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
            Dim objList As New ArrayList

            ' "False" again stands for no horizontal shift, followed by Left and Right.
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone")))     'Index = 0
                .Add(New CComboBoxListItem("Left", CResource.GetResource("PageStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("PageStampComHorizontalDirectionRight")))
            End With

            Return objList
        End Function

        Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("PageStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Eight fixed stamps in numeric order, so index i holds Stamp(i + 1).
            With objList
                .Add(New CComboBoxListItem("Stamp1", CResource.GetResource("StampComStampTypeStamp1")))
                .Add(New CComboBoxListItem("Stamp2", CResource.GetResource("StampComStampTypeStamp2")))
                .Add(New CComboBoxListItem("Stamp3", CResource.GetResource("StampComStampTypeStamp3")))
                .Add(New CComboBoxListItem("Stamp4", CResource.GetResource("StampComStampTypeStamp4")))
                .Add(New CComboBoxListItem("Stamp5", CResource.GetResource("StampComStampTypeStamp5")))
                .Add(New CComboBoxListItem("Stamp6", CResource.GetResource("StampComStampTypeStamp6")))
                .Add(New CComboBoxListItem("Stamp7", CResource.GetResource("StampComStampTypeStamp7")))
                .Add(New CComboBoxListItem("Stamp8", CResource.GetResource("StampComStampTypeStamp8")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampComColorTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Same seven colours in the same order as the date- and page-stamp colour lists, with
            ' StampCom labels.
            With objList
                .Add(New CComboBoxListItem("Black", CResource.GetResource("StampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("StampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("StampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("StampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("StampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("StampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("StampComColorMagenta")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampOnly1stPageItemList() As ArrayList
            Dim objList As New ArrayList

            ' Values "False" then "True", matching GetDateStampOnly1stPageItemList.
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("StampOnly1stPage_True")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampCharacterSizeItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem("Large", CResource.GetResource("StampComCharacterSizeLarge")))
                .Add(New CComboBoxListItem("Small", CResource.GetResource("StampComCharacterSizeSmall")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampPositionItemList() As ArrayList
            Dim objList As New ArrayList

            ' Same 3 × 3 top-to-bottom grid order as the other position lists, with StampCom
            ' labels.
            With objList
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("StampComPositionLeftTop")))
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("StampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("StampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("StampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("StampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("StampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("StampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("StampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("StampComPositionRightBottom")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("StampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("StampComHorizontalDirectionRight")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampVerticalDirectionItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("StampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("StampComHorizontalDirectionBottom")))
            End With

            Return objList
        End Function

        Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
            Dim objList As New ArrayList

            ' FixedStamp is always offered; UserStamp is added only when IsEntriedUserStamp is
            ' True, a flag that ChkEntryUserStamp computes from a stamp file list.
            With objList
                .Add(New CComboBoxListItem("FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp")))
                If IsEntriedUserStamp = True Then
                    .Add(New CComboBoxListItem("UserStamp", CResource.GetResource("StampTypeSelectUserStamp")))
                End If
            End With

            Return objList
        End Function

        Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV65.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList
            Dim ItemArray As New ArrayList
            Dim strName As String

            ' Only stamps whose Entry text equals "true" ignoring case are listed, so "TRUE" and
            ' "True" both qualify. The value is the DownloadFileID and the label is the ID and
            ' name joined by " | ", e.g. ID 3 and name Logo give "3 | Logo". Order follows
            ' RegistFileStampList.
            For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
                If objFileListStamp.RegistFileStampList(i).Entry.ToLower = CStr(True).ToLower Then
                    strName = objFileListStamp.RegistFileStampList(i).DownloadFileID & " | " & objFileListStamp.RegistFileStampList(i).Name
                    ItemArray.Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList(i).DownloadFileID, strName))
                End If
            Next

            Return ItemArray
        End Function

        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, ByVal myDeviceInfo As DataObjectV65.CDevice) As ArrayList
            Dim objList As New ArrayList
            ' The model is read once before the list is built and is used only for the Fax-mode
            ' case.
            Dim Model As DataObjectV65.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType()

            With objList
                .Add(New CComboBoxListItem("MixedSameWidth", CResource.GetResource("SpacialOrigin_MixedSameWidth")))
                .Add(New CComboBoxListItem("ZFold", CResource.GetResource("SpacialOrigin_Zfold")))
                ' LongOrigin is left out only for a Fax-mode key on a PO_B or PO_C device; in
                ' every other case all three special-origin types are offered, so the list has two
                ' or three items.
                If objProgramKey.WhatIsMySendMode() = CEnumDefine.SendModeType.Fax Then
                    If Model <> DataObjectV65.CDevice.DeviceModelType.PO_B And Model <> DataObjectV65.CDevice.DeviceModelType.PO_C Then
                        .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))
                    End If
                Else
                    .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))
                End If

            End With

            Return objList
        End Function

        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, ByVal myDeviceInfo As DataObjectV65.CDevice) As ArrayList
            Dim objList As New ArrayList
            ' The file format comes from the key's scan configuration and must not be Nothing,
            ' since Equals is called on it. 200 and 300 dpi are always offered; 400 and 600 are
            ' added by the format rules below.
            Dim sFileFormat As String = objProgramKey.ScanConfiguration.FileFormat
            Dim Model As DataObjectV65.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType()
            Dim bSupportFpst As Boolean
            Dim bSetFpstOn As Boolean
            Dim IsSupportOox As Boolean

            With objList
                .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))
            End With
            If sFileFormat.Equals("CompactPdf") Then
                ' This line assigns a comparison: bSetFpstOn becomes True when the model is PO_C
                ' or PO_B. For CompactPdf, 400 and 600 dpi are added only when the model is
                ' neither and IsFileTypeNoLicence is True; a PO_B device therefore gets just 200
                ' and 300.
                bSetFpstOn = Model = DataObjectV65.CDevice.DeviceModelType.PO_C Or Model = DataObjectV65.CDevice.DeviceModelType.PO_B
                bSupportFpst = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If Not bSetFpstOn And bSupportFpst Then
                    With objList
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End With
                End If
            ElseIf sFileFormat.Equals("OfficeOpenXml") Then
                ' For OfficeOpenXml the higher resolutions depend only on IsFileTypeNoLicence,
                ' with no model test.
                IsSupportOox = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If IsSupportOox Then
                    With objList
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End With
                End If
            Else
                ' Any other format, including an empty string, gets all four resolutions.
                With objList
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                End With
            End If
            Return objList
        End Function

        ''' <summary>
        ''' Same rules as the two-argument overload, but the file format is passed in rather than
        ''' read from the key, and the CompactPdf branch also withholds 400 and 600 dpi on
        ''' BizHubPro. myFileFormat must not be Nothing.
        ''' </summary>
        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, ByVal myDeviceInfo As DataObjectV65.CDevice, ByVal myFileFormat As String) As ArrayList
            Dim objList As New ArrayList

            Dim Model As DataObjectV65.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType()
            Dim bSupportFpst As Boolean
            Dim bSetFpstOn As Boolean
            Dim IsSupportOox As Boolean

            With objList
                .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))
            End With
            If myFileFormat.Equals("CompactPdf") Then
                bSetFpstOn = Model = DataObjectV65.CDevice.DeviceModelType.PO_C Or Model = DataObjectV65.CDevice.DeviceModelType.PO_B
                bSupportFpst = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                ' All three conditions are evaluated by the non-short-circuit And; a BizHubPro
                ' device with the licence flag set still gets only 200 and 300 for CompactPdf.
                If Not bSetFpstOn And bSupportFpst And Model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    With objList
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End With
                End If
            ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                IsSupportOox = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If IsSupportOox Then
                    With objList
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End With
                End If
            Else
                With objList
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                End With
            End If
            Return objList
        End Function

        Public Shared Function GetFaxResolutionMoselItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList

            ' Four fax resolutions with the same stored values as the Fax branch of
            ' GetResolutionItemList, but labelled from the ScanType_Dpi resource keys.
            With objList
                .Add(New CComboBoxListItem("Normal", CResource.GetResource("ScanType_Dpi_Normal")))
                .Add(New CComboBoxListItem("Fine", CResource.GetResource("ScanType_Dpi_Fine")))
                .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("ScanType_Dpi_SuperFine")))
                .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("ScanType_Dpi_UltraSuperFine")))
            End With

            Return objList
        End Function

        Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, ByVal IsSupportCustomDocumentMode As Boolean) As ArrayList
            Dim objList As New ArrayList

            ' The seven fixed types come first, so their indexes never move; Custom and FieryScan
            ' are conditional, and SimpleBinary always closes the list, so its index is 7, 8 or 9.
            With objList
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
                ' Custom is offered only when the caller reports custom document mode support.
                If IsSupportCustomDocumentMode = True Then
                    .Add(New CComboBoxListItem("Custom", CResource.GetResource("OriginalImage_Custom")))
                End If
                ' FieryScan is listed only when the key already holds it as its original-image
                ' type, so an existing selection stays selectable while other keys are not offered
                ' it. OriginalImage.Type must not be Nothing.
                If (objProgramKey.ScanConfiguration.OriginalImage.Type.Equals("FieryScan")) Then
                    .Add(New CComboBoxListItem("FieryScan", CResource.GetResource("OriginalImage_FieryScan")))
                End If
                .Add(New CComboBoxListItem("SimpleBinary", CResource.GetResource("OriginalImage_SimpleBinary")))

            End With

            Return objList
        End Function

        Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList

            With objList
                ' Unlike GetAutoColorItemList, Black is offered whatever the send group, so this
                ' list always has three items.
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
                .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))

            End With

            Return objList
        End Function

        Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean, ByVal IsHighiyEfficient As Boolean, ByVal myDeviceInfo As DataObjectV65.CDevice) As ArrayList
            Dim objList As New ArrayList
            Dim model As DataObjectV65.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType()

            ' Pdf, CompactPdf, Jpeg and Tiff are always offered; the rest depend on the model, the
            ' licence flag and the two Boolean arguments.
            With objList
                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                ' Xps needs a model other than PO_C, PO_B and BizHubPro plus IsFileTypeNoLicence.
                ' Not binds looser than =, so Not model = X reads as model is not X.
                If Not model = DataObjectV65.CDevice.DeviceModelType.PO_C And Not model = DataObjectV65.CDevice.DeviceModelType.PO_B And _
                    myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence = True AndAlso _
                    model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
                End If

                ' CompactXps needs every condition that Xps needs plus isCompactXPS, so it never
                ' appears without Xps.
                If isCompactXPS = True AndAlso (Not model = DataObjectV65.CDevice.DeviceModelType.PO_C And Not model = DataObjectV65.CDevice.DeviceModelType.PO_B And _
                    myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence) AndAlso _
                    model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
                End If

                ' OfficeOpenXml is offered on every model except BizHubPro, without any licence
                ' test.
                If model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    .Add(New CComboBoxListItem("OfficeOpenXml", CResource.GetResource("ScanFaxType_OfficeOpenXml")))
                End If

                ' Docx and Xlsx need both IsHighiyEfficient and a PORO model. Example: a PORO with
                ' the licence flag and both Booleans True gets nine formats (Pdf, CompactPdf,
                ' Jpeg, Tiff, Xps, CompactXps, OfficeOpenXml, Docx, Xlsx), while a BizHubPro gets
                ' only the first four.
                If IsHighiyEfficient = True AndAlso model = DataObjectV65.CDevice.DeviceModelType.PORO Then
                    .Add(New CComboBoxListItem("Docx", CResource.GetResource("ScanFaxType_Docx")))
                    .Add(New CComboBoxListItem("Xlsx", CResource.GetResource("ScanFaxType_Xlsx")))
                End If

            End With
            Return objList
        End Function

        Public Shared Function GetFileFormatMoselItemList_NoCompactPdf(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean, ByVal IsHighiyEfficient As Boolean, ByVal myDeviceInfo As DataObjectV65.CDevice) As ArrayList
            Dim objList As New ArrayList
            Dim model As DataObjectV65.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType()

            ' Same rules as GetFileFormatMoselItemList except that CompactPdf is never listed, so
            ' every later item sits one index earlier; a BizHubPro device gets just Pdf, Jpeg and
            ' Tiff.
            With objList
                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                If Not model = DataObjectV65.CDevice.DeviceModelType.PO_C And Not model = DataObjectV65.CDevice.DeviceModelType.PO_B And _
                    myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence = True AndAlso _
                    model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
                End If

                If isCompactXPS = True AndAlso (Not model = DataObjectV65.CDevice.DeviceModelType.PO_C And Not model = DataObjectV65.CDevice.DeviceModelType.PO_B And _
                    myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence) AndAlso _
                    model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
                End If

                If model <> DataObjectV65.CDevice.DeviceModelType.BizHubPro Then
                    .Add(New CComboBoxListItem("OfficeOpenXml", CResource.GetResource("ScanFaxType_OfficeOpenXml")))
                End If

                If IsHighiyEfficient = True AndAlso model = DataObjectV65.CDevice.DeviceModelType.PORO Then
                    .Add(New CComboBoxListItem("Docx", CResource.GetResource("ScanFaxType_Docx")))
                    .Add(New CComboBoxListItem("Xlsx", CResource.GetResource("ScanFaxType_Xlsx")))
                End If

            End With
            Return objList
        End Function

        Public Shared Function GetPdfMergeTypeItemList() As ArrayList
            Dim objList As New ArrayList

            ' Two merge types with Image at index 0 and Character at index 1.
            With objList
                .Add(New CComboBoxListItem("Image", CResource.GetResource("PdfMergeType_Image")))
                .Add(New CComboBoxListItem("Character", CResource.GetResource("PdfMergeType_Character")))
            End With

            Return objList

        End Function

        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV65.CDevice, ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList

            With objList
                ' The fourteen base sizes always come first in this order, so their indexes are
                ' the same on every device; foolscap and market-area sizes follow. Example: a
                ' Japan device with Fls2 gets 14 + 1 + 3 = 18 items, and a Europe device with
                ' foolscap None gets 14 + 4 = 18.
                .Add(New CComboBoxListItem("A3", CResource.GetResource("SizeCode_A3")))
                .Add(New CComboBoxListItem("B4", CResource.GetResource("SizeCode_B4")))
                .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4")))
                .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5")))
                .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5")))
                .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6")))
                .Add(New CComboBoxListItem("A6", CResource.GetResource("SizeCode_A6")))
                .Add(New CComboBoxListItem("In11x17", CResource.GetResource("SizeCode_In11x17")))
                .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14")))
                .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11")))
                .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2")))
                .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2")))
                .Add(New CComboBoxListItem("8K_3", CResource.GetResource("SizeCode_8K_3")))
                .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3")))
                ' At most one foolscap size is added, chosen by the device setting; None adds none.
                Select Case objDeviceInfo.WhatIsMyFoolsCap()
                    Case Common.CEnumDefine.FoolsCapType.Fls1
                        .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1")))
                    Case Common.CEnumDefine.FoolsCapType.Fls2
                        .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2")))
                    Case Common.CEnumDefine.FoolsCapType.Fls3
                        .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3")))
                    Case Common.CEnumDefine.FoolsCapType.Fls4
                        .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4")))
                    Case Common.CEnumDefine.FoolsCapType.Fls5
                        .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5")))
                    Case Common.CEnumDefine.FoolsCapType.Fls6
                        .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6")))
                    Case Common.CEnumDefine.FoolsCapType.None
                        'Do Nothing
                End Select
                ' Market-specific sizes are added only for Japan, NorthAmerica and Europe; other
                ' areas get the 14 base sizes only.
                Select Case objDeviceInfo.WhatIsMyMarketArea()
                    Case Common.CEnumDefine.MarketAreaType.Japan
                        .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))
                        .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                        .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL")))
                    Case Common.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6")))
                        .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5")))
                        .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325")))
                    Case Common.CEnumDefine.MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                        .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13")))
                        .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15")))
                        .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18")))
                End Select
            End With
            Return objList
        End Function

#End Region

#Region "Function create List Columns"

        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumns As New CListView.CListColumnCollection

            With objListColumns
                ' Each column gets its SUBITEM constant as index, a resource header, a width and
                ' an alignment; only the number column is centred, and the address column is given
                ' a width of -2 where the others get fixed positive widths.
                .Add(New CListView.CListColumn(CProgramKey.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CProgramKey.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(CProgramKey.SUBITEM_NAME, CResource.GetResource("ListColumn_ProgramKeyName"), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CProgramKey.SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode"), 55, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CProgramKey.SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumns
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes every item as well as every column, so the view's rows
                ' are gone after this call; the columns are then re-added in the collection's
                ' order, each through its own AddColumn.
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region

#Region "Function Setting Default"

        ''' <summary>
        ''' Set Default Collection
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection)
            ' Keys not yet present on the device (IsExist False) get the scan/fax defaults;
            ' existing keys keep their settings apart from the repairs to empty or zero sizes and
            ' zooms below.
            For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                If objProgramKey.IsExist = False Then
                    '新規追加である場合、デフォルト値設定に ScanData に設定されないものなので.
                    '初期値を設定する.
                    SetDefaultValue_ScanFax(objProgramKey)
                Else
                    ' An empty or numerically zero dimension becomes "30": "" and "0.0" are both
                    ' replaced, "12" is kept. Non-numeric text such as "abc" makes CDbl throw,
                    ' ending the whole pass with earlier keys already changed.
                    With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                        If .X = "" Then
                            .X = "30"
                        ElseIf CDbl(.X) = 0 Then
                            .X = "30"
                        End If
                        If .Y = "" Then
                            .Y = "30"
                        ElseIf CDbl(.Y) = 0 Then
                            .Y = "30"
                        End If
                    End With
                    ' Zoom factors follow the same rule with "1" as the replacement, so after this
                    ' pass no existing key holds an empty or zero zoom.
                    With objProgramKey.ScanConfiguration.Zoom.XYZoom
                        If .X = "" Then
                            .X = "1"
                        ElseIf CDbl(.X) = 0 Then
                            .X = "1"
                        End If
                        If .Y = "" Then
                            .Y = "1"
                        ElseIf CDbl(.Y) = 0 Then
                            .Y = "1"
                        End If
                    End With
                End If
                ' Port fixes apply to every key, new or existing, and only to the exact string
                ' "0": "" and "00" are left unchanged. FTP gets 21 and WebDav 80.
                With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    If .PortNo = "0" Then
                        .PortNo = "21"
                    End If
                End With
                With objProgramKey.SendConfiguration.AddressInfo.WebDavMode
                    If .PortNo = "0" Then
                        .PortNo = "80"
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Set Default
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefault(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey)
            ' Name, send group, send mode and network-fax model are saved before SetDefault(False)
            ' and written back after it, so these four values survive the reset while everything
            ' else comes from SetDefault and the two default routines below.
            Dim strName As String = objProgramKey.Name
            Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
            Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
            Dim strFaxModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model
            ' SetDefault(False) runs first; the scan/fax and licence-reference defaults are then
            ' laid on top, and SetDefaultValue_ScanFax reads the key's send mode and target model
            ' after the four saved values are back in place.
            With objProgramKey
                .SetDefault(False)
                .Name = strName
                'Do when import data to Device
                With .SendConfiguration
                    .SendGroup = strSendGroup
                    .AddressInfo.SendMode = strSendMode
                End With
                .FaxConfiguration.NetworkFaxMode.Model = strFaxModel
            End With

            'ScanFax
            SetDefaultValue_ScanFax(objProgramKey)
            'Reffer
            SetDefaultValue_Reffer(objProgramKey)
        End Sub

        ''' <summary>
        ''' Set Default Reffer
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey)
            ' Only the ReferLicence part is reset; within SettingDefault this is the last step.
            objProgramKey.ReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' Set Default ScanFax
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey)
            ' Defaults are built on a fresh CProgramKey, and its whole ScanConfiguration is then
            ' copied onto objProgramKey, so every scan setting the key held is replaced, not only
            ' the fields set here.
            Dim objDefault As New DataObjectV65.Device.Address.CProgramKey

            With objDefault

                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                .ScanConfiguration.OriginalErase.IsFrameErase = True

                ' The file format ends as Pdf on every branch. The one difference is for SipFax or
                ' IPAddressFax keys whose target model is not Color: their colour info is also
                ' replaced with a non-auto Black setting.
                Select Case objProgramKey.WhatIsMySendMode
                    Case Common.CEnumDefine.SendModeType.SipFax, Common.CEnumDefine.SendModeType.IPAddressFax
                        Select Case objProgramKey.WhatIsMyTargetModel
                            Case Common.CEnumDefine.TargetModelType.Color
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                .ScanConfiguration.FileFormat = "Pdf"
                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                ' The colour info is copied across here because only
                                ' ScanConfiguration is copied wholesale at the end; for every
                                ' other send mode and target, JobCommonConfiguration is left
                                ' untouched.
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy
                        End Select
                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select
                ' This single copy replaces the key's scan configuration with the one built on
                ' objDefault, including the original image type, size, frame erase and file format
                ' set above.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy()

            End With

        End Sub

        ''' <summary>
        ''' Delete Programkey
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DataObjectV65.Device.Address.CProgramKey)
            With objProgramKey
                ' Registered and Modified become Deleted; Appended, OnError and OnErrorDuplicate return to
                ' NotRegistered. NotRegistered and Deleted stay as they are.
                Select Case .EditFlag
                    Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = Common.CEnumDefine.EEditFlag.Deleted
                    Case Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                    Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' The name is cleared before SettingDefault, which saves and restores the name, so
                ' the key ends with an empty name while its send group, send mode and fax model
                ' survive the reset.
                .Name = ""
                SettingDefault(objProgramKey)
            End With
        End Sub

#End Region

#Region " Iq-ifax "

        Public Shared Function GetCompressionItemList() As ArrayList
            Dim objList As New ArrayList

            ' Three stored values, MMR, MR and MH, with MMR at index 0.
            With objList
                .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Resolution_Mmr")))
                .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Resolution_Mr")))
                .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Resolution_Mh")))
            End With

            Return objList
        End Function

        Public Shared Function GetPaperSizeItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                ' Fixed A3, B4 and A4 with plain paper labels; the device-aware overload below
                ' stores these same values.
                .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
            End With

            Return objList
        End Function

        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV65.CDevice) As ArrayList
            Dim objList As New ArrayList

            With objList
                ' North America keeps the stored values A3, B4 and A4 but labels them Ledger,
                ' Legal and Letter, so the value written to the key does not depend on the market
                ' area; every other area gets the A/B labels.
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case Common.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter")))
                    Case Else
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
                End Select

            End With

            Return objList
        End Function

        Public Shared Function GetResolutionItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                ' Four stored values from 600_600 down to 200_100, highest first.
                .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Compression_600_600")))
                .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Compression_400_400")))
                .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Compression_200_200")))
                .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Compression_200_100")))
            End With

            Return objList
        End Function

        ''' <summary>
        ''' Creates the search pdf language item list.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection) As ArrayList
            Dim objList As New ArrayList
            With objList
                ' An empty language collection yields a single blank item, so the combo always has
                ' at least one entry. Otherwise items follow the collection's order, and a code
                ' not matched below, including one differing only in case such as "ja", is
                ' skipped, so the result can be shorter than the input or even empty.
                If SearchablePdfLanguageList.Count < 1 Then
                    .Add(New CComboBoxListItem("", ""))
                Else
                    For Each SearchablePdfLanguageListItem As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage In SearchablePdfLanguageList
                        ' Each known code is stored unchanged as the item value, and its label is
                        ' read from the resource key Language_ followed by the same code.
                        Select Case SearchablePdfLanguageListItem.Language
                            Case "Ja"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Ja")))
                            Case "En"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_En")))
                            Case "Fr"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Fr")))
                            Case "It"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_It")))
                            Case "De"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_De")))
                            Case "Es"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Es")))
                            Case "Zh_Cn"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Zh_Cn")))
                            Case "Zh_Tw"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Zh_Tw")))
                            Case "Ko"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Ko")))
                            Case "Nl"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Nl")))
                            Case "Da"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Da")))
                            Case "No"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_No")))
                            Case "Sv"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Sv")))
                            Case "Fi"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Fi")))
                            Case "Pt"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Pt")))
                            Case "Tr"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Tr")))
                            Case "El"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_El")))
                            Case "Cs"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Cs")))
                            Case "Pl"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Pl")))
                            Case "Hu"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Hu")))
                            Case "Sk"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Sk")))
                            Case "Ru"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Ru")))
                            Case "Ca"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Ca")))
                            Case "Lt"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Lt")))
                            Case "Et"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Et")))
                            Case "Lv"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Lv")))
                            Case "Sl"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Sl")))
                            Case "Ro"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Ro")))
                            Case "Uk"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Uk")))
                            Case "Bg"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Bg")))
                            Case "Hr"
                                .Add(New CComboBoxListItem(SearchablePdfLanguageListItem.Language, CResource.GetResource("Language_Hr")))
                        End Select
                    Next
                End If
            End With
            Return objList
        End Function

        Public Shared Function GetOutputTypeItemList(ByVal IsOcrEnable As Boolean, Optional ByVal sFileFormat As String = "") As ArrayList
            Dim objList As New ArrayList

            With objList
                ' Without OCR only ImageOnly is offered whatever the format. With OCR the choices
                ' follow the format: OfficeOpenXml gets ImagePreference, Docx three types, Xlsx
                ' ImageAndText and TextOnly, and any other format, including the default empty
                ' string, ImageOnly.
                If IsOcrEnable Then
                    Select Case sFileFormat
                        Case "OfficeOpenXml"
                            .Add(New CComboBoxListItem("ImagePreference", CResource.GetResource("OutputType_ImagePreference")))
                        Case "Docx"
                            .Add(New CComboBoxListItem("TextPreference", CResource.GetResource("OutputType_TextPreference")))
                            .Add(New CComboBoxListItem("ImagePreference", CResource.GetResource("OutputType_ImagePreference")))
                            .Add(New CComboBoxListItem("ImageAndText", CResource.GetResource("OutputType_ImageAndText")))
                        Case "Xlsx"
                            .Add(New CComboBoxListItem("ImageAndText", CResource.GetResource("OutputType_ImageAndText")))
                            .Add(New CComboBoxListItem("TextOnly", CResource.GetResource("OutputType_TextOnly")))
                        Case Else
                            .Add(New CComboBoxListItem("ImageOnly", CResource.GetResource("OutputType_ImageOnly")))
                    End Select
                Else
                    .Add(New CComboBoxListItem("ImageOnly", CResource.GetResource("OutputType_ImageOnly")))
                End If
            End With


            Return objList
        End Function

        ''' <summary>
        ''' Create List Item for PDF_A
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPdf_A() As ArrayList
            Dim objList As New ArrayList

            With objList
                ' Three fixed items with Off last, so index 0 is Pdf_A_1a.
                .Add(New CComboBoxListItem("Pdf_A_1a", CResource.GetResource("Pdf_A_1a")))
                .Add(New CComboBoxListItem("Pdf_A_1b", CResource.GetResource("Pdf_A_1b")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("Pdf_A_Off")))
            End With
            Return objList
        End Function

#End Region

        Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As DataObjectV65.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            Dim blnEntry As Boolean = False
            ' Returns True when any registered stamp has Entry True; the loop runs to the end but
            ' the result cannot change after the first hit. An empty list gives False.
            For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
                If blnEntry = False AndAlso objFileListStamp.RegistFileStampList(i).Entry = True Then
                    blnEntry = True
                End If
            Next
            Return blnEntry
        End Function

        Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As DataObjectV65.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            Dim blnEntry As Boolean = False
            ' True when any header/footer stamp's Enable is exactly "On"; the match is
            ' case-sensitive, so "on" does not count. An empty list gives False.
            For i As Integer = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                If objHeaderFooterStamp.HeaderFooterStampList(i).Enable = "On" Then
                    blnEntry = True
                End If
            Next
            Return blnEntry
        End Function

        Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As CProgramKeyCollection, _
                                                   ByVal objMyDeviceInfo As DataObjectV65.CDevice, _
                                                   ByVal objParameterInfo As CParameterInfo) As CProgramKeyCollection
            Dim objProgramKeyCollection As New CProgramKeyCollection
            ' Builds a new collection from clipboard keys in their original order. Ifax, SipFax,
            ' IPAddressFax and WebDav keys are kept only when objParameterInfo reports support for
            ' that mode on objMyDeviceInfo; every other send mode is kept unconditionally.
            For Each objClipProgramKey As DataObjectV65.Device.Address.CProgramKey In objClipProgramKeyCollection
                ' The Dim with an explicit Nothing runs on every pass, so a key rejected on this
                ' pass cannot carry over the key kept on the previous one.
                Dim objProgramKey As DataObjectV65.Device.Address.CProgramKey = Nothing
                Dim objSupportFunction As AdminSetting.DetailInfo.CSupportFunction = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Select Case objClipProgramKey.WhatIsMySendMode
                    Case Common.CEnumDefine.SendModeType.Ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy
                        End If
                    Case Common.CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy
                        End If
                    Case Common.CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy
                        End If
                    Case Common.CEnumDefine.SendModeType.WebDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy
                        End If
                    Case Else
                        objProgramKey = objClipProgramKey.Copy
                End Select
                ' Only keys chosen above reach the returned collection; what is added is the
                ' result of Copy called on the chosen key.
                If Not (objProgramKey Is Nothing) Then
                    Call objProgramKeyCollection.Add(objProgramKey.Copy)
                End If
            Next
            Return objProgramKeyCollection
        End Function

        Public Shared Function GetSignatureSettingItemList(ByVal objDevice As DataObjectV65.CDevice) As ArrayList
            Dim objList As New ArrayList
            With objList
                ' Off is always first and Sha256 always last; Sha1 appears between them only when
                ' the device's FIPS mode is not enabled, giving three items or two.
                .Add(New CComboBoxListItem("Off", CResource.GetResource("Function_NoSetting")))
                If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsFipsModeEnable Then
                    .Add(New CComboBoxListItem("Sha1", CResource.GetResource("SignatureSetting_ENC_SHA1")))
                End If
                .Add(New CComboBoxListItem("Sha256", CResource.GetResource("SignatureSetting_ENC_SHA256")))
            End With
            Return objList
        End Function
    End Class

End Namespace
