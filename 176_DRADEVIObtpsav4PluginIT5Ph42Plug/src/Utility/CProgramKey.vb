' Validates program keys, counts and clears entries in a key collection, and builds the localized
' lists that the program key edit screens show in combo boxes. Validator runs a fixed series of
' checks. ImportDataValidator calls it for each entried key of an imported collection and flags
' the keys that fail. The remove and delete helpers never take a key out of its collection; they
' reset its content and move its EditFlag, and DataCount reads those flags to split the collection
' into entries and empties. Each Get...ItemList function builds a new ArrayList of
' CComboBoxListItem pairs, each a stored code plus a caption from CResource, and several of them
' pick items by the key's send group, send mode or target model, or by the device's model, market
' area, licence flags or FIPS setting. The default-setting helpers rebuild a key's scan settings
' from a fresh key, and fill empty or zero sizes, zooms and port numbers with fixed values.
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.DeviceInfoUI
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility

    ''' <summary>
    ''' Every member is Shared, so callers use the class name and no instance state is kept between
    ''' calls. The class has the same name as DataObjectV613.Device.Address.CProgramKey. That is why
    ''' each reference to the data type in this class is written fully qualified, since an
    ''' unqualified CProgramKey here means this class.
    ''' </summary>
    Public Class CProgramKey

#Region " EnumType "

        ''' <summary>
        ''' Nested enum with the default values All = 0, Scan = 1, Fax = 2. Inside this class an
        ''' unqualified SendGroupType means this enum and not CEnumDefine.SendGroupType, so the
        ''' comparisons below that test a key's send group spell out CEnumDefine.
        ''' </summary>
        Enum SendGroupType
            All
            Scan
            Fax
        End Enum

#End Region

#Region " Const "

        ''' <summary>
        ''' Sub Item(Program Key Edit Mode)
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' Sub Item(Program Key Number)
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' <summary>
        ''' Sub Item(Program Key Name)
        ''' </summary>
        Public Const SUBITEM_NAME As Integer = 2
        ''' <summary>
        ''' Sub Item(Sending Mode)
        ''' </summary>
        Public Const SUBITEM_SEND_MODE As Integer = 3
        ''' <summary>
        ''' Sub Item(Destination)
        ''' </summary>
        Public Const SUBITEM_ADDRESS As Integer = 4

#End Region
        ''' <summary>
        ''' Runs the checks in a fixed order and stops at the first one that fails: the Validater
        ''' rules, then the color-model scan check, then the Box or None send-mode check, then
        ''' S/MIME certificate expiry for email keys. It returns True only when strErrorResource is
        ''' still empty at the end. On failure strErrorResource holds a resource key name, not
        ''' display text. blnDoSendTypeNoneCheck turns on both the color-model check and the
        ''' None-mode check.
        ''' </summary>
        Shared Function Validator(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean

            ' Cleared at the start because ImportDataValidator passes the same string for every
            ' key, so text left from an earlier key must not make this key fail.
            strErrorResource = ""

            If (strErrorResource = "") Then
                ' Validator ProgramKey
                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
                ' The ABBR item and the Necessary status are set on Validater before Execute runs.
                ' The early-return branches below overwrite both with the send-mode item and the
                ' FormatPattern status, so after a failed call Validater shows the item of the
                ' last check that ran.
                Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
                ' Execute is given IsPrefixSuffix along with the key. When it fails, only the
                ' first entry of ErrorLists is turned into a resource; any later entries are
                ' ignored here.
                If (Not Validater.Execute(objProgramKey, IsPrefixSuffix)) Then
                    With (CType(Validater.ErrorLists.Item(0), ErrorListItem))
                        ' Builds the resource key from the failing item's status and its format
                        ' pattern value. The result is what the caller receives through
                        ' strErrorResource.
                        strErrorResource = CValidateError.ToResource(.ErrorStatus, .ErrorFormatPatternValue)
                    End With
                End If
            End If

            'check block singband(PPC device don't support)
            If strErrorResource = "" Then
                ' ImportDataValidator passes False, so imported keys never reach this color-model
                ' check or the None-mode check further down.
                If blnDoSendTypeNoneCheck Then
                    If objProgramKey.WhatIsMyTargetModel() = CEnumDefine.TargetModelType.Color Then
                        If Not objProgramKey.IsEnableScanSetting Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                            ' A Color target model whose scan setting is disabled fails here,
                            ' whatever its send mode. The method returns at once, so the Box, None
                            ' and S/MIME checks do not run for this key.
                            strErrorResource = "Error_ModelTypeColor"
                            Return False
                        End If
                    End If
                End If

                With objProgramKey
                    ' One Select chooses the check by send mode. Only Box and None have checks
                    ' here; every other mode goes straight on to the email check below.
                    Select Case .WhatIsMySendMode()
                        'The Required Field check If it use the Box or not.(only when it use the Box)
                        Case CEnumDefine.SendModeType.Box
                            ' An empty strUseBoxID skips the Box check entirely, so a Box key with
                            ' missing box fields passes this step.
                            If strUseBoxID <> "" Then
                                ' CBool turns the string into the flag that is passed in. "True",
                                ' "False" and numeric text convert (e.g. "0" gives False, "1"
                                ' gives True), but any other text throws an InvalidCastException,
                                ' which is not caught in this method. Any error text
                                ' CheckNeccesaryBox leaves in strErrorResource stops the email
                                ' check below and makes the result False.
                                CValidateError.CheckNeccesaryBox(.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                            End If
                        Case CEnumDefine.SendModeType.None
                            If blnDoSendTypeNoneCheck Then
                                ' And evaluates both sides. The error is raised only when
                                ' communication and scan settings are both disabled; a None key
                                ' with either one enabled passes.
                                If Not .IsEnableCommunicationSetting And Not .IsEnableScanSetting Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                    Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                    strErrorResource = "Error_NoneSendMode"
                                    Return False
                                End If
                            End If
                    End Select

                    ' If the program key need SMIME,check the radio button need to ON or OFF
                    If strErrorResource = "" Then
                        ' Only EMAIL keys reach the certificate check, and only when every earlier
                        ' check passed.
                        If .WhatIsMySendMode = CEnumDefine.SendModeType.EMAIL Then
                            With .SendConfiguration.AddressInfo
                                ' The check runs only when SmimeData is exactly the text "Exist".
                                ' Any other value, including an empty one, skips it and the key
                                ' passes.
                                If .SmimeData = "Exist" Then
                                    Dim Smimedata As X509Certificates.X509Certificate
                                    ' The certificate is built from SmimeSetting.CertData before
                                    ' the Try block. If it cannot be built, the exception leaves
                                    ' Validator; the Finally below only clears the local
                                    ' reference.
                                    Smimedata = New X509Certificates.X509Certificate(.SmimeSetting.CertData)
                                    Try
                                        'compare certificate expire
                                        If CDate(Smimedata.GetExpirationDateString) < CDate(devDate) Then
                                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                            Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                            strErrorResource = "Error_SMime_File"
                                            Return False
                                        End If
                                    Finally
                                        Smimedata = Nothing
                                    End Try
                                End If
                            End With
                        End If
                    End If
                End With
            End If

            ' The result depends only on whether the string is empty. Any check that set a
            ' resource without returning, such as the Box check, still makes the method return
            ' False.
            If strErrorResource = "" Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' check each data validator (Import data use)
        ''' </summary>
        Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
            ' One string serves every key. Validator clears it at the start of each call, so a
            ' failed key does not affect the next one.
            Dim strError As String = ""

            For Each objProgramKey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Keys with IsEntry False are skipped and their EditFlag is left alone.
                    If .IsEntry Then
                        ' Passing False for blnDoSendTypeNoneCheck limits import checking to the
                        ' Validater rules, the Box check and S/MIME expiry. The color-model and
                        ' None-mode checks do not apply to imported data.
                        If Not Validator(objProgramKey, strError, sUseBoxID, False, devDate, IsPrefixSuffix) Then
                            ' Only failing keys are re-flagged. Keys that pass keep whatever flag
                            ' they had, so an earlier OnError is not cleared here.
                            .EditFlag = EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Only the flag of each key is read; no key is changed. Example: a collection of 10 keys
        ''' holding 3 Registered, 1 Appended and 1 OnError gives intEntryCount 4 and intEmptyCount
        ''' 6, because OnError is not one of the entry flags.
        ''' </summary>
        Shared Sub DataCount( _
                ByVal objProgramKeyCollection As CProgramKeyCollection, _
                ByRef intEntryCount As Integer, _
                ByRef intEmptyCount As Integer, _
                ByRef intErrorCount As Integer _
            )

            ' All outputs are reset first, so whatever values the caller passed in are ignored.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objProgramKey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                Dim EditFlag As EEditFlag
                EditFlag = objProgramKey.EditFlag
                ' The entry count includes keys flagged Appended, Registered or OnErrorDuplicate.
                ' Every other flag, including the deleted and format-error flags, is counted as
                ' empty.
                Select Case EditFlag
                    Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.OnErrorDuplicate
                        intEntryCount += 1
                End Select
            Next
            ' Empty is derived as the total minus the entries, so every key falls into exactly one
            ' of the two counts, and the two counts always add up to
            ' objProgramKeyCollection.Count.
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount
        End Sub
        ''' <summary>
        ''' Create Send Mode List 
        ''' </summary>
        ''' <param name="strSendModeList">Send Mode List</param>
        ''' <param name="objDeviceInfo">Device Info</param>
        Shared Sub CreateSendModeList( _
                ByRef strSendModeList As String(), _
                ByVal objParameterInfo As CParameterInfo, _
                ByVal strSendGroup As String, _
                ByVal objDeviceInfo As CDevice _
            )

            ' Items are appended to whatever strSendModeList already holds, because it is passed
            ' ByRef. An array that already has items is extended, not replaced; pass Nothing to
            ' get a fresh list. A fresh list holds 12 codes, or 13 when Box is supported, in this
            ' fixed order.
            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
            AddSendModeList(strSendModeList, "Ftp")
            AddSendModeList(strSendModeList, "WebDav")
            AddSendModeList(strSendModeList, "Smb")
            AddSendModeList(strSendModeList, "IPAddressFax")
            AddSendModeList(strSendModeList, "SipFax")
            AddSendModeList(strSendModeList, "Ifax")
            ' Box is offered only when the parameter info reports box support for this device. It
            ' sits between Ifax and Abbr, so the positions of all later entries shift by one with
            ' and without it.
            If (objParameterInfo.IsSupportBox(objDeviceInfo)) Then
                AddSendModeList(strSendModeList, "Box")
            End If
            AddSendModeList(strSendModeList, "Abbr")
            AddSendModeList(strSendModeList, "GroupAbbr")
            AddSendModeList(strSendModeList, "None")
            ' An empty-string entry always ends the list, after None.
            AddSendModeList(strSendModeList, "")
        End Sub

        ''' <summary>
        ''' Add send mode
        ''' </summary>
        ''' <param name="strSendModeList">Send Mode List</param>
        ''' <param name="strSendMode">Send mode</param>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)
            ' A Nothing array becomes a one-element array holding the new mode.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                ' The array grows by one slot on every call and keeps its contents. Example: an
                ' array with 2 items has UBound 1, so nUBound is 2; it is resized to 3 items and
                ' the new mode goes into index 2. A zero-length array has UBound -1, so its first
                ' item lands at index 0.
                Dim nUBound As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(nUBound)
                strSendModeList(nUBound) = strSendMode
            End If
        End Sub

        ''' <summary>
        '''Check programkey is the edit mode
        ''' </summary>
        ''' <param name="objProgramKeyCollection">Program Key Collection</param>
        Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            ' Delegates to the collection's own IsEdited; IsError below delegates the same way to
            ' the collection's IsError.
            Return (objProgramKeyCollection.IsEdited())
        End Function

        ''' <summary>
        ''' Check programkey is Error
        ''' </summary>
        ''' <param name="objProgramKeyCollection">Program Key Collection</param>
        Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            Return (objProgramKeyCollection.IsError())
        End Function

        ''' <summary>
        ''' Remove Abbr Data
        ''' </summary>
        ''' <param name="objProgramKeyCollection">program key collection</param>
        ''' <param name="strAbbrNo">Abbr No</param>
        Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String)
            ' A non-numeric strAbbrNo changes nothing. IsNumeric also accepts text such as "3.0",
            ' which CInt turns into 3, so that text matches keys whose AbbrNo is 3.
            If IsNumeric(strAbbrNo) = True Then
                For Each objProgramkey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramkey
                        If .WhatIsMySendMode() = CEnumDefine.SendModeType.ABBR Then
                            ' Each ABBR key's own AbbrNo goes through CInt with no Try around it.
                            ' A key whose AbbrNo is not numeric throws out of the loop, and keys
                            ' already processed before it stay changed.
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                ' The flag is saved before SetDefault, so the choice between
                                ' Deleted and NotRegistered below uses the flag the key had before
                                ' it was cleared.
                                Dim blnEditFlg As CEnumDefine.EEditFlag = .EditFlag

                                .SetDefault(False)
                                ' Only Registered becomes Deleted. Every other previous flag,
                                ' including the error flags, becomes NotRegistered.
                                ' DeleteProgramKey maps the error flags differently.
                                If blnEditFlg = CEnumDefine.EEditFlag.Registered Then
                                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                                Else
                                    .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                                End If
                            End If
                        End If
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Check link to abbr
        ''' </summary>
        ''' <param name="objProgramKeyCollection">program key collection</param>
        ''' <param name="strAbbrNo">Abbr No</param>
        ''' <param name="objGroupAbbrCollection">Group Abbr Collection</param>
        Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As Boolean
            ' Returns True when any key in the collection refers to strAbbrNo, either directly as
            ' an ABBR key or through a GROUPABBR key whose group lists that number. Callers can
            ' check this before RemoveAbbrData to find out whether any key would be cleared.
            Dim blnIsFound As Boolean = False
            Dim objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr

            Try
                If IsNumeric(strAbbrNo) = True Then
                    For Each objProgramkey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                        With objProgramkey
                            Select Case .WhatIsMySendMode()
                                Case CEnumDefine.SendModeType.ABBR
                                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                        blnIsFound = True
                                        ' Exit For ends the scan at the first direct match, which
                                        ' leaves only the Return to run.
                                        Exit For
                                    End If
                                Case CEnumDefine.SendModeType.GROUPABBR
                                    objGroupAbbr = Nothing
                                    ' The group is looked up by the key's GroupAbbrNo in
                                    ' objGroupAbbrCollection. When no group is found the result is
                                    ' Nothing and the key is skipped.
                                    objGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                                    If Not objGroupAbbr Is Nothing Then

                                        ' The list is walked from the end, but the order does not
                                        ' change the result, because any match ends the search.
                                        For j As Integer = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                            If CInt(objGroupAbbr.AbbrNoList.Item(j)) = CInt(strAbbrNo) Then
                                                'found abbr no in group abbr
                                                blnIsFound = True
                                                ' Exit Try leaves both loops and the Try block in
                                                ' one step and goes straight to the Return.
                                                Exit Try
                                            End If
                                        Next
                                    End If
                                Case Else
                                    'nothing to do
                            End Select
                        End With
                    Next
                End If
            Catch ex As Exception
                'do nothing
            End Try

            ' blnIsFound is set only just before the search exits, so any exception caught above,
            ' such as CInt failing on a key's number, makes the function return False. A
            ' non-numeric strAbbrNo also returns False.
            Return blnIsFound
        End Function


        ''' <summary>
        ''' Remove Group Abbr Data
        ''' </summary>
        ''' <param name="objProgramKeyCollection">program key collection</param>
        Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String)
            ' Non-numeric input changes nothing. As in RemoveAbbrData there is no Try here, so a
            ' GROUPABBR key whose GroupAbbrNo fails CInt ends the loop with an exception, after
            ' earlier keys have already been changed.
            If IsNumeric(strGroupAbbrNo) = True Then
                For Each objProgramkey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramkey
                        If .WhatIsMySendMode() = CEnumDefine.SendModeType.GROUPABBR Then
                            ' Same rules as RemoveAbbrData, but matched on GroupAbbrNo of
                            ' GROUPABBR keys. Only Registered becomes Deleted; every other
                            ' flag becomes NotRegistered.
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                Dim blnEditFlg As CEnumDefine.EEditFlag = .EditFlag

                                ' Runs after the flag has been saved, so the old flag still
                                ' decides the new one.
                                .SetDefault(False)
                                If blnEditFlg = CEnumDefine.EEditFlag.Registered Then
                                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                                Else
                                    .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                                End If
                            End If
                        End If
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Check link to group abbr
        ''' </summary>
        ''' <param name="objProgramKeyCollection">program key collection</param>
        Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
            ' Only direct GROUPABBR keys are searched; this function does not look inside group
            ' membership. Any exception makes it return False, and a non-numeric strGroupAbbrNo
            ' also returns False.
            Dim blnIsFound As Boolean = False

            Try
                If IsNumeric(strGroupAbbrNo) = True Then
                    For Each objProgramkey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                        With objProgramkey
                            Select Case .WhatIsMySendMode()
                                Case CEnumDefine.SendModeType.GROUPABBR
                                    If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                        blnIsFound = True
                                        Exit For
                                    End If
                            End Select
                        End With
                    Next
                End If
            Catch ex As Exception
                'do nothing
            End Try

            Return blnIsFound
        End Function

        ''' <summary>
        ''' Get Resolution Item List
        ''' </summary>
        ''' <param name="objProgramKey">program key</param>
        Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            ' FAX and SCAN send groups each get four codes. A key in any other send group gets an
            ' empty list.
            Dim objResolution As New ArrayList
            ' The key's send group is compared with CEnumDefine.SendGroupType; an unqualified
            ' SendGroupType here would mean the nested enum of this class.
            Select Case objProgramKey.WhatIsMySendGroup
                Case CEnumDefine.SendGroupType.FAX
                    With objResolution
                        .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal")))
                        .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine")))
                        .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine")))
                        .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine")))
                    End With
                Case CEnumDefine.SendGroupType.SCAN
                    With objResolution
                        .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200")))
                        .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300")))
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600")))
                    End With
            End Select
            Return objResolution
        End Function

        ''' <summary>
        ''' Get File Format Item List
        ''' </summary>
        ''' <param name="objProgramKey">program key</param>
        Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            ' The format list depends on the send group first, then, for fax keys, on the send
            ' mode and target model. A key whose send group is neither FAX nor SCAN gets an empty
            ' list.
            Dim objFileFormat As New ArrayList
            Select Case objProgramKey.WhatIsMySendGroup
                Case CEnumDefine.SendGroupType.FAX
                    With objFileFormat
                        Select Case objProgramKey.WhatIsMySendMode
                            ' IP address fax keys are offered Tiff as their only format.
                            Case CEnumDefine.SendModeType.IPAddressFax
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                            Case CEnumDefine.SendModeType.SIPFAX, CEnumDefine.SendModeType.IPADDRESSFAX
                                ' For a SIP fax key the single format follows the target model:
                                ' Tiff for Monochrome, Pdf for Color. Any other target model adds
                                ' nothing and leaves the list empty.
                                Select Case objProgramKey.WhatIsMyTargetModel
                                    Case CEnumDefine.TargetModelType.Monochrome
                                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                                    Case CEnumDefine.TargetModelType.Color
                                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                End Select
                            ' Every other fax send mode gets Pdf first and Tiff second.
                            Case Else
                                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        End Select
                    End With

                ' Scan keys get four formats, with Pdf first. This is the same set as
                ' GetFileFormatMoselItemList starts with.
                Case CEnumDefine.SendGroupType.SCAN
                    With objFileFormat
                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                    End With

            End Select

            Return objFileFormat
        End Function

        ''' <summary>
        ''' Get Original Image Item List
        ''' </summary>
        ''' <param name="objProgramKey">program key</param>
        Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            Dim objOriginalImage As New ArrayList
            With objOriginalImage
                ' Scan keys get nine codes and every other send group gets four. The first four
                ' codes are the same, in the same order, in both lists.
                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.SCAN Then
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
            Return objOriginalImage
        End Function

        ''' <summary>
        ''' Get Auto Color Item List
        ''' </summary>
        ''' <param name="objProgramKey">program key</param>
        Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            Dim objAuto As New ArrayList
            With objAuto
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
                ' Black is added only for scan keys, so fax keys get just two color choices.
                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.SCAN Then
                    .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))
                End If
            End With
            Return objAuto
        End Function

        ''' <summary>
        ''' Get Density Item List
        ''' </summary>
        Shared Function GetDensityItemList() As ArrayList
            ' Nine fixed codes that run from 9 down to -9 with uneven steps (9, 6, 4, 2, 0, -2,
            ' -4, -6, -9) and are symmetric around 0. Only these nine values are offered.
            Dim objDensityItems As New ArrayList
            With objDensityItems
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
            Return objDensityItems
        End Function

        ''' <summary>
        ''' Get Back Density Item List
        ''' </summary>
        Shared Function GetBackDensityItemList() As ArrayList
            ' Nine codes from -2 to 6 in steps of 1, so the range is not symmetric around 0: two
            ' steps below 0 and six above.
            Dim objBackDensityItems As New ArrayList
            With objBackDensityItems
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
            Return objBackDensityItems
        End Function

        ''' <summary>
        ''' Get Background Removal Item List
        ''' </summary>
        Shared Function GetColorGroundRemovalItemList() As ArrayList
            ' Nine codes from -4 to 4 that reuse the BackDensity captions. For the values -2 to 4
            ' the caption key is the same as GetBackDensityItemList uses for the same value; for
            ' example, 3 shows BackDensity_L3 in both lists.
            Dim objColorGroundRemovalItems As New ArrayList
            With objColorGroundRemovalItems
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
            Return objColorGroundRemovalItems
        End Function

        ''' <summary>
        ''' Get Brightness Item List
        ''' </summary>
        Shared Function GetBrightnessItemList() As ArrayList
            ' Nineteen codes from -9 to 9. The caption key suffix gives the sign and size, so -3
            ' shows Brightness_M3 and 5 shows Brightness_P5.
            Dim objBackDensityItems As New ArrayList
            With objBackDensityItems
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
            Return objBackDensityItems
        End Function

        ''' <summary>
        ''' Get Sharpness Item List
        ''' </summary>
        Shared Function GetSharpnessItemList() As ArrayList
            ' Seven codes in steps of 3. Each value is 3 times the number in its caption suffix:
            ' Sharpness_P2 stores 6 and Sharpness_M3 stores -9.
            Dim objBackDensityItems As New ArrayList
            With objBackDensityItems
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Sharpness_M3")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Sharpness_M2")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("Sharpness_M1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Sharpness_0")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("Sharpness_P1")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Sharpness_P2")))
                .Add(New CComboBoxListItem("9", CResource.GetResource("Sharpness_P3")))
            End With
            Return objBackDensityItems
        End Function

        ''' <summary>
        ''' Get Encipher Level Item List
        ''' </summary>
        Shared Function GetEncipherLevelItemList() As ArrayList
            ' Only two levels are offered, Level1 and Level3; no Level2 code is listed.
            Dim objBackDensityItems As New ArrayList
            With objBackDensityItems
                .Add(New CComboBoxListItem("Level1", CResource.GetResource("EncipherLevel_Level1")))
                .Add(New CComboBoxListItem("Level3", CResource.GetResource("EncipherLevel_Level3")))
            End With
            Return objBackDensityItems
        End Function

        ''' <summary>
        ''' Get Permit Change Level Item List
        ''' </summary>
        Shared Function GetPermitChangeLevelItemList() As ArrayList
            ' Four codes are offered, Type1, Type2, Type3 and Type5; there is no Type4.
            Dim objBackDensityItems As New ArrayList
            With objBackDensityItems
                .Add(New CComboBoxListItem("Type1", CResource.GetResource("PermitChangeLevel_Type1")))
                .Add(New CComboBoxListItem("Type2", CResource.GetResource("PermitChangeLevel_Type2")))
                .Add(New CComboBoxListItem("Type3", CResource.GetResource("PermitChangeLevel_Type3")))
                .Add(New CComboBoxListItem("Type5", CResource.GetResource("PermitChangeLevel_Type5")))
            End With
            Return objBackDensityItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Com Date Type Item List
        ''' </summary>
        Shared Function GetDateStampComDateTypeItemList() As ArrayList
            ' The list runs Date1, Date4, Date2, Date5, Date3, so the combo shows the entries in
            ' this order and not by number. GetPageStampTypeItemList uses the same order.
            Dim objDateStampComDateTypeItems As New ArrayList
            With objDateStampComDateTypeItems
                .Add(New CComboBoxListItem("Date1", CResource.GetResource("DateStampComDateType1")))
                .Add(New CComboBoxListItem("Date4", CResource.GetResource("DateStampComDateType4")))
                .Add(New CComboBoxListItem("Date2", CResource.GetResource("DateStampComDateType2")))
                .Add(New CComboBoxListItem("Date5", CResource.GetResource("DateStampComDateType5")))
                .Add(New CComboBoxListItem("Date3", CResource.GetResource("DateStampComDateType3")))
            End With
            Return objDateStampComDateTypeItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Com Time Type Item List
        ''' </summary>
        Shared Function GetDateStampComTimeTypeItemList() As ArrayList
            Dim objDateStampComTimeTypeItems As New ArrayList
            With objDateStampComTimeTypeItems
                ' Off comes first, followed by the two time formats.
                .Add(New CComboBoxListItem("Off", CResource.GetResource("DateStampComTimeTypeOff")))
                .Add(New CComboBoxListItem("Time1", CResource.GetResource("DateStampComTimeType1")))
                .Add(New CComboBoxListItem("Time2", CResource.GetResource("DateStampComTimeType2")))
            End With
            Return objDateStampComTimeTypeItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Only 1st Page Item List
        ''' </summary>
        Shared Function GetDateStampOnly1stPageItemList() As ArrayList
            Dim objDateStampOnly1stPageItems As New ArrayList
            With objDateStampOnly1stPageItems
                ' CStr of a Boolean gives "False" and "True", so those two texts are the stored
                ' codes.
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("DateStampOnly1stPage_True")))
            End With
            Return objDateStampOnly1stPageItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Com Color Type Item List
        ''' </summary>
        Shared Function GetDateStampComColorTypeItemList() As ArrayList
            Dim objDateStampComColorTypeItems As New ArrayList
            With objDateStampComColorTypeItems
                .Add(New CComboBoxListItem("Black", CResource.GetResource("DateStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("DateStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("DateStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("DateStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("DateStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("DateStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("DateStampComColorMagenta")))
            End With
            Return objDateStampComColorTypeItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Character Size Item List
        ''' </summary>
        Shared Function GetDateStampCharacterSizeItemList() As ArrayList
            Dim objDateStampCharacterSizeItems As New ArrayList
            With objDateStampCharacterSizeItems
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("DateStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("DateStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("DateStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("DateStampComCharacterSizePoint14")))
            End With
            Return objDateStampCharacterSizeItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Character Type Item List
        ''' </summary>
        Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objDateStampCharacterTypeItems As New ArrayList
            With objDateStampCharacterTypeItems
                ' String.Equals is an ordinal, case-sensitive comparison. Only the exact text
                ' "Japan" gets the Japan captions; anything else, even "japan", gets the Abroad
                ' ones. A Nothing MarketArea throws. Both markets store the same two codes, and
                ' the captions come from the same PageStamp resource keys that
                ' GetPageStampCharacterTypeItemList uses.
                If MarketArea.Equals("Japan") Then
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan")))
                Else
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad")))
                End If
            End With
            Return objDateStampCharacterTypeItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Position Item List
        ''' </summary>
        Shared Function GetDateStampPositionItemList() As ArrayList
            Dim objDateStampPositionItems As New ArrayList
            With objDateStampPositionItems
                ' The nine positions are listed row by row, top to bottom and left to right. The
                ' page stamp and stamp position lists use the same codes in the same order.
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
            Return objDateStampPositionItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Horizontal Item List
        ''' </summary>
        Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
            Dim objDateStampHorizontalItems As New ArrayList
            With objDateStampHorizontalItems
                ' The first code is "False", which stands for no horizontal direction, ahead of
                ' Left and Right.
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("DateStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("DateStampComHorizontalDirectionRight")))
            End With
            Return objDateStampHorizontalItems
        End Function

        ''' <summary>
        ''' Get Date Stamp Vertical Item List
        ''' </summary>
        Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
            Dim objDateStampVerticalItems As New ArrayList
            With objDateStampVerticalItems
                ' As in the horizontal list, the code "False" stands for no vertical direction.
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("DateStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom")))
            End With
            Return objDateStampVerticalItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Start Print Item List
        ''' </summary>
        Shared Function GetPageStampStartPrintItemList() As ArrayList
            Dim objPageStampStartPrintItems As New ArrayList
            With objPageStampStartPrintItems
                ' The stored codes are "False" for the start-page caption and "True" for the
                ' start-chapter caption.
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampStartPage")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("PageStampStartChapter")))
            End With
            Return objPageStampStartPrintItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Type Item List
        ''' </summary>
        Shared Function GetPageStampTypeItemList() As ArrayList
            Dim objPageStampTypeItems As New ArrayList
            With objPageStampTypeItems
                ' Same order as the date-stamp type list: Page1, Page4, Page2, Page5, Page3.
                .Add(New CComboBoxListItem("Page1", CResource.GetResource("PageStampComDatePage1")))
                .Add(New CComboBoxListItem("Page4", CResource.GetResource("PageStampComDatePage4")))
                .Add(New CComboBoxListItem("Page2", CResource.GetResource("PageStampComDatePage2")))
                .Add(New CComboBoxListItem("Page5", CResource.GetResource("PageStampComDatePage5")))
                .Add(New CComboBoxListItem("Page3", CResource.GetResource("PageStampComDatePage3")))
            End With
            Return objPageStampTypeItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Cover Item List
        ''' </summary>
        Shared Function GetPageStampCoverItemList() As ArrayList
            Dim objPageStampCoverItems As New ArrayList
            With objPageStampCoverItems
                ' Three cover options, stored as On, FrontOff and None.
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCoverOn")))
                .Add(New CComboBoxListItem("FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff")))
                .Add(New CComboBoxListItem("None", CResource.GetResource("PageStampComStampCoverNone")))
            End With
            Return objPageStampCoverItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Copy Insert Item List
        ''' </summary>
        Shared Function GetPageStampCopyInsertItemList() As ArrayList
            Dim objPageStampCopyInsertItems As New ArrayList
            With objPageStampCopyInsertItems
                ' Three copy-insert options, stored as On, Off and Skip.
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCopyInsertOn")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("PageStampComStampCopyInsertOff")))
                .Add(New CComboBoxListItem("Skip", CResource.GetResource("PageStampComStampCopyInsertSkip")))
            End With
            Return objPageStampCopyInsertItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Com Color Type Item List
        ''' </summary>
        Shared Function GetPageStampComColorTypeItemList() As ArrayList
            Dim objPageStampComColorTypeItems As New ArrayList
            With objPageStampComColorTypeItems
                .Add(New CComboBoxListItem("Black", CResource.GetResource("PageStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("PageStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("PageStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("PageStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("PageStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("PageStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("PageStampComColorMagenta")))
            End With
            Return objPageStampComColorTypeItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Character Size Item List
        ''' </summary>
        Shared Function GetPageStampCharacterSizeItemList() As ArrayList
            Dim objPageStampCharacterSizeItems As New ArrayList
            With objPageStampCharacterSizeItems
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("PageStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("PageStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("PageStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("PageStampComCharacterSizePoint14")))
            End With
            Return objPageStampCharacterSizeItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Character Type Item List
        ''' </summary>
        Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objPageStampCharacterTypeItems As New ArrayList
            With objPageStampCharacterTypeItems
                If MarketArea.Equals("Japan") Then
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan")))
                Else
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad")))
                End If
            End With
            Return objPageStampCharacterTypeItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Position Item List
        ''' </summary>
        Shared Function GetPageStampPositionItemList() As ArrayList
            Dim objPageStampPositionItems As New ArrayList
            With objPageStampPositionItems
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("PageStampComPositionLeftTop")))
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("PageStampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("PageStampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("PageStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("PageStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("PageStampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("PageStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("PageStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("PageStampComPositionRightBottom")))
            End With
            Return objPageStampPositionItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Horizontal Item List
        ''' </summary> 
        Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
            Dim objPageStampHorizontalItems As New ArrayList
            With objPageStampHorizontalItems
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("PageStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("PageStampComHorizontalDirectionRight")))
            End With
            Return objPageStampHorizontalItems
        End Function

        ''' <summary>
        ''' Get Page Stamp Vertical Item List
        ''' </summary>
        Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
            Dim objPageStampVerticalItems As New ArrayList
            With objPageStampVerticalItems
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("PageStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom")))
            End With
            Return objPageStampVerticalItems
        End Function

        ''' <summary>
        ''' Get Stamp Type Item List
        ''' </summary>
        Shared Function GetStampTypeItemList() As ArrayList
            Dim objStampTypeItems As New ArrayList
            With objStampTypeItems
                ' Eight fixed stamps, Stamp1 to Stamp8, in numeric order.
                .Add(New CComboBoxListItem("Stamp1", CResource.GetResource("StampComStampTypeStamp1")))
                .Add(New CComboBoxListItem("Stamp2", CResource.GetResource("StampComStampTypeStamp2")))
                .Add(New CComboBoxListItem("Stamp3", CResource.GetResource("StampComStampTypeStamp3")))
                .Add(New CComboBoxListItem("Stamp4", CResource.GetResource("StampComStampTypeStamp4")))
                .Add(New CComboBoxListItem("Stamp5", CResource.GetResource("StampComStampTypeStamp5")))
                .Add(New CComboBoxListItem("Stamp6", CResource.GetResource("StampComStampTypeStamp6")))
                .Add(New CComboBoxListItem("Stamp7", CResource.GetResource("StampComStampTypeStamp7")))
                .Add(New CComboBoxListItem("Stamp8", CResource.GetResource("StampComStampTypeStamp8")))
            End With

            Return objStampTypeItems
        End Function

        ''' <summary>
        ''' Get Stamp Com Color Item List
        ''' </summary>
        Shared Function GetStampComColorTypeItemList() As ArrayList
            Dim objStampComColorTypeItems As New ArrayList
            With objStampComColorTypeItems
                .Add(New CComboBoxListItem("Black", CResource.GetResource("StampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("StampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("StampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("StampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("StampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("StampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("StampComColorMagenta")))
            End With

            Return objStampComColorTypeItems
        End Function

        ''' <summary>
        ''' Get Stamp Only 1st Page Item List
        ''' </summary>
        Shared Function GetStampOnly1stPageItemList() As ArrayList
            Dim objStampOnly1stPageItems As New ArrayList
            With objStampOnly1stPageItems
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("StampOnly1stPage_True")))
            End With
            Return objStampOnly1stPageItems
        End Function

        ''' <summary>
        ''' Get Stamp Character Size Item List
        ''' </summary>
        Shared Function GetStampCharacterSizeItemList() As ArrayList
            Dim objStampCharacterSizeItems As New ArrayList
            With objStampCharacterSizeItems
                .Add(New CComboBoxListItem("Large", CResource.GetResource("StampComCharacterSizeLarge")))
                .Add(New CComboBoxListItem("Small", CResource.GetResource("StampComCharacterSizeSmall")))
            End With

            Return objStampCharacterSizeItems
        End Function

        ''' <summary>
        ''' Get Stamp Position Item List
        ''' </summary>
        Shared Function GetStampPositionItemList() As ArrayList
            Dim objStampPositionItems As New ArrayList
            With objStampPositionItems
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

            Return objStampPositionItems
        End Function

        ''' <summary>
        ''' Get Stamp Horizontal Item List
        ''' </summary>
        Shared Function GetStampHorizontalDirectionItemList() As ArrayList

            Dim objHorizontalItems As New ArrayList
            With objHorizontalItems
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("StampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("StampComHorizontalDirectionRight")))
            End With

            Return objHorizontalItems
        End Function

        ''' <summary>
        ''' Get Stamp Vertical Item List
        ''' </summary>
        Shared Function GetStampVerticalDirectionItemList() As ArrayList
            Dim objVerticalItems As New ArrayList
            With objVerticalItems
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("StampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("StampComHorizontalDirectionBottom")))
            End With

            Return objVerticalItems
        End Function

        ''' <summary>
        ''' Get Stamp Type Item List
        ''' </summary>
        Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
            ' FixedStamp is always offered. UserStamp is added only when the caller says a user
            ' stamp is registered; ChkEntryUserStamp further down computes that flag from a stamp
            ' file list.
            Dim objStampTypeItems As New ArrayList
            With objStampTypeItems
                .Add(New CComboBoxListItem("FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp")))
                If IsEntriedUserStamp Then
                    .Add(New CComboBoxListItem("UserStamp", CResource.GetResource("StampTypeSelectUserStamp")))
                End If
            End With

            Return objStampTypeItems
        End Function

        ''' <summary>
        ''' Get File Stamp Information
        ''' </summary>
        ''' <param name="objFileListStamp">File List Stamp</param>
        Shared Function GetRegistStampItemList(ByVal objFileListStamp As CFileListStamp) As ArrayList
            Dim i As Integer
            Dim ItemValue As String
            Dim objRegistStampItems As New ArrayList
            ' Walks the registered stamp files by index and keeps only the entried ones. The
            ' stored code of each item is its DownloadFileID.
            For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                ' Entry is lower-cased and compared with "true", so "True" and "TRUE" both count.
                ' Any other text, including non-boolean text, is simply skipped and never throws.
                ' A Nothing Entry would throw on ToLower.
                If objFileListStamp.RegistFileStampList.Item(i).Entry.ToLower = CStr(True).ToLower Then
                    ' The caption joins ID and name with " | ". Example: DownloadFileID "3" and
                    ' Name "Logo" give the caption "3 | Logo" with the stored code "3".
                    ItemValue = objFileListStamp.RegistFileStampList.Item(i).DownloadFileID & " | " & objFileListStamp.RegistFileStampList.Item(i).Name
                    objRegistStampItems.Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList.Item(i).DownloadFileID, ItemValue))
                End If
            Next
            Return objRegistStampItems
        End Function

        ''' <summary>
        ''' Get Spacial Origin Item List
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        ''' <param name="myDeviceInfo">Device Information</param>
        Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal myDeviceInfo As CDevice) As ArrayList
            ' MixedSameWidth is always offered. MixedDiffWidth and ZFold are offered only on
            ' non-A4 devices, and LongOrigin depends on send mode and model, so the list has
            ' between one and four items.
            Dim objSpecialOriginItems As New ArrayList
            Dim ModelType As CDevice.DeviceModelType
            ModelType = myDeviceInfo.GetMyModelType()
            With objSpecialOriginItems
                .Add(New CComboBoxListItem("MixedSameWidth", CResource.GetResource("SpacialOrigin_MixedSameWidth")))

                ' The A4 test is made twice, once for each of the two items, so on a non-A4 device
                ' both are added together.
                If Not myDeviceInfo.IsA4Device() Then
                    .Add(New CComboBoxListItem("MixedDiffWidth", CResource.GetResource("SpacialOrigin_MixedDiffWidth")))
                End If

                If Not myDeviceInfo.IsA4Device() Then
                    .Add(New CComboBoxListItem("ZFold", CResource.GetResource("SpacialOrigin_Zfold")))
                End If

                ' An FTP key is offered LongOrigin only when the model is neither MONO_427 nor
                ' MONO_425; every non-FTP key always gets it.
                If objProgramKey.WhatIsMySendMode = CEnumDefine.SendModeType.FTP Then
                    If ModelType <> CDevice.DeviceModelType.MONO_427 And ModelType <> CDevice.DeviceModelType.MONO_425 Then
                        .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))
                    End If
                Else
                    .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))
                End If
            End With
            Return objSpecialOriginItems
        End Function

        ''' <summary>
        ''' Get Resolution  - Mosel Item List
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        ''' <param name="myDeviceInfo">Device Infomation</param>
        Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal myDeviceInfo As CDevice) As ArrayList
            ' Reads the file format from the key's ScanConfiguration. The overload below takes the
            ' format as a parameter instead, so a list can be built for a format that is not yet
            ' stored in the key. A Nothing FileFormat throws at the first Equals.
            Dim objResolutionMoselItems As New ArrayList
            Dim currentFileFormat As String = objProgramKey.ScanConfiguration.FileFormat
            Dim ModelType As CDevice.DeviceModelType
            ModelType = myDeviceInfo.GetMyModelType()
            With objResolutionMoselItems
                .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))

                If currentFileFormat.Equals("CompactPdf") Then
                    ' Or evaluates both sides; the flag is True for MONO_425 and MONO_427.
                    Dim is425_427orBIIGA As Boolean = (ModelType = CDevice.DeviceModelType.MONO_425) Or (ModelType = CDevice.DeviceModelType.MONO_427)
                    Dim supportFileTypeNoLicence As Boolean = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                    ' CompactPdf gets 400 and 600 dpi only on a model outside those two that also
                    ' has IsFileTypeNoLicence. Example: a MONO_425 with the licence flag on still
                    ' gets just 200 and 300 dpi.
                    If Not is425_427orBIIGA And supportFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End If
                ElseIf currentFileFormat.Equals("OfficeOpenXml") Then
                    ' OfficeOpenXml gets the two higher resolutions whenever IsFileTypeNoLicence
                    ' is set, whatever the model.
                    If myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End If
                Else
                    ' Every other format, including Pdf, Jpeg and Tiff, always gets all four
                    ' resolutions.
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                End If
            End With
            Return objResolutionMoselItems
        End Function

        ''' <summary>
        ''' Get Resolution  - Mosel Item List
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        ''' <param name="myDeviceInfo">Device Infomation</param>
        Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal myDeviceInfo As CDevice, ByVal myFileFormat As String) As ArrayList
            ' Same rules as the overload above, except that the format comes from myFileFormat and
            ' not from the key. A Nothing myFileFormat throws at the first Equals.
            Dim objResolutionMoselItems As New ArrayList
            Dim ModelType As CDevice.DeviceModelType
            ModelType = myDeviceInfo.GetMyModelType()
            With objResolutionMoselItems
                .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))

                If myFileFormat.Equals("CompactPdf") Then
                    Dim is425_427orBIIGA As Boolean = (ModelType = CDevice.DeviceModelType.MONO_425) Or (ModelType = CDevice.DeviceModelType.MONO_427)
                    Dim supportFileTypeNoLicence As Boolean = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                    If Not is425_427orBIIGA And supportFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End If
                ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                    If myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                    End If
                Else
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                End If
            End With
            Return objResolutionMoselItems
        End Function

        ''' <summary>
        ''' Get Fax-Resolution  - Mosel Item List
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetFaxResolutionMoselItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            Dim objResolutionMoselItems As New ArrayList
            With objResolutionMoselItems
                ' Four fixed fax resolutions, from Normal to UltraSuperFine. The stored codes are
                ' the same as in the FAX branch of GetResolutionItemList, but the caption keys
                ' differ.
                .Add(New CComboBoxListItem("Normal", CResource.GetResource("ScanType_Dpi_Normal")))
                .Add(New CComboBoxListItem("Fine", CResource.GetResource("ScanType_Dpi_Fine")))
                .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("ScanType_Dpi_SuperFine")))
                .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("ScanType_Dpi_UltraSuperFine")))
            End With
            Return objResolutionMoselItems
        End Function

        ''' <summary>
        ''' Get Original Image - Mosel Item List
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, IsSupportCustomDocumentMode As Boolean) As ArrayList
            ' Seven base codes are always listed. Custom and FieryScan are optional, and
            ' SimpleBinary always comes last, so the list has eight to ten items.
            Dim objOriImageMoselItems As New ArrayList
            With objOriImageMoselItems
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
                ' Custom is offered only when the caller reports that the device supports the
                ' custom document mode.
                If IsSupportCustomDocumentMode Then
                    .Add(New CComboBoxListItem("Custom", CResource.GetResource("OriginalImage_Custom")))
                End If
                ' FieryScan is offered only when the key's current type is already FieryScan, so a
                ' stored FieryScan setting stays selectable, but it is never offered as a new
                ' choice. A Nothing Type throws here.
                If objProgramKey.ScanConfiguration.OriginalImage.Type.Equals("FieryScan") Then
                    .Add(New CComboBoxListItem("FieryScan", CResource.GetResource("OriginalImage_FieryScan")))
                End If
                .Add(New CComboBoxListItem("SimpleBinary", CResource.GetResource("OriginalImage_SimpleBinary")))
            End With
            Return objOriImageMoselItems
        End Function

        ''' <summary>
        ''' Get Auto Color - Mosel Item List
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            Dim objAutoColorMoselItems As New ArrayList
            With objAutoColorMoselItems
                ' All three color modes are always listed; the key's send group does not matter,
                ' unlike GetAutoColorItemList.
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
                .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))
            End With

            Return objAutoColorMoselItems
        End Function

        ''' <summary>
        ''' Get List all item of File Format
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, isCompactXPS As Boolean, IsHighiyEfficient As Boolean, myDeviceInfo As CDevice) As ArrayList
            ' Pdf, CompactPdf, Jpeg, Tiff and OfficeOpenXml are always listed. Xps, CompactXps,
            ' Docx and Xlsx depend on the model, licence and flag rules below. Example: a model
            ' other than 425/427 with IsFileTypeNoLicence, isCompactXPS True and IsHighiyEfficient
            ' False gets Pdf, CompactPdf, Jpeg, Tiff, Xps, CompactXps and OfficeOpenXml, which is
            ' 7 items.
            Dim objFileFormatMoselItems As New ArrayList
            Dim ModelType As CDevice.DeviceModelType
            ModelType = myDeviceInfo.GetMyModelType()
            With objFileFormatMoselItems
                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))

                ' And evaluates every operand, so the licence flag is read through the whole
                ' property path even for MONO_425 and MONO_427. Xps needs a model outside those
                ' two and the licence flag.
                If ModelType <> CDevice.DeviceModelType.MONO_425 And ModelType <> CDevice.DeviceModelType.MONO_427 And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                    .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
                End If

                ' CompactXps needs isCompactXPS as well as the same model and licence conditions
                ' as Xps, so it can only appear together with Xps.
                If isCompactXPS Then
                    If ModelType <> CDevice.DeviceModelType.MONO_425 And ModelType <> CDevice.DeviceModelType.MONO_427 And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
                    End If
                End If

                ' OfficeOpenXml is always listed, after any XPS items.
                .Add(New CComboBoxListItem("OfficeOpenXml", CResource.GetResource("ScanFaxType_OfficeOpenXml")))

                If IsHighiyEfficient Then
                    ' Docx and Xlsx need both IsHighiyEfficient and the BII_GA_MONOModel model
                    ' type.
                    If ModelType = CDevice.DeviceModelType.BII_GA_MONOModel Then
                        .Add(New CComboBoxListItem("Docx", CResource.GetResource("ScanFaxType_Docx")))
                        .Add(New CComboBoxListItem("Xlsx", CResource.GetResource("ScanFaxType_Xlsx")))

                    End If
                End If
            End With
            Return objFileFormatMoselItems
        End Function
        ''' <summary>
        ''' Get List all item of File Format
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetFileFormatMoselItemList_NoCompactPdf(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, isCompactXPS As Boolean, IsHighiyEfficient As Boolean, myDeviceInfo As CDevice) As ArrayList
            ' Same rules and order as GetFileFormatMoselItemList, but without CompactPdf, so with
            ' the same inputs this list has one item fewer.
            Dim objFileFormatMoselItems As New ArrayList
            Dim ModelType As CDevice.DeviceModelType
            ModelType = myDeviceInfo.GetMyModelType()
            With objFileFormatMoselItems
                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))

                If ModelType <> CDevice.DeviceModelType.MONO_425 And ModelType <> CDevice.DeviceModelType.MONO_427 And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                    .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
                End If

                If isCompactXPS Then
                    If ModelType <> CDevice.DeviceModelType.MONO_425 And ModelType <> CDevice.DeviceModelType.MONO_427 And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
                    End If
                End If

                .Add(New CComboBoxListItem("OfficeOpenXml", CResource.GetResource("ScanFaxType_OfficeOpenXml")))

                If IsHighiyEfficient Then
                    If ModelType = CDevice.DeviceModelType.BII_GA_MONOModel Then
                        .Add(New CComboBoxListItem("Docx", CResource.GetResource("ScanFaxType_Docx")))
                        .Add(New CComboBoxListItem("Xlsx", CResource.GetResource("ScanFaxType_Xlsx")))
                    End If
                End If
            End With
            Return objFileFormatMoselItems
        End Function

        ''' <summary>
        ''' Create List of Merge Type
        ''' </summary>
        Shared Function GetPdfMergeTypeItemList() As ArrayList
            Dim objPdfMergeTypeItemList As New ArrayList

            With objPdfMergeTypeItemList
                ' Two merge types are offered, Image first and Character second.
                .Add(New CComboBoxListItem("Image", CResource.GetResource("PdfMergeType_Image")))
                .Add(New CComboBoxListItem("Character", CResource.GetResource("PdfMergeType_Character")))
            End With

            Return objPdfMergeTypeItemList
        End Function

        ''' <summary>
        ''' Get Paper-Size Item List
        ''' </summary>
        ''' <param name="objDeviceInfo">Device Information</param>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice, ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            ' Fourteen common codes always come first, then at most one Fls code chosen by the
            ' device's FoolsCap, then the extras for the device's market area.
            Dim objPaperSizeItems As New ArrayList
            ' Common Section
            With objPaperSizeItems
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
                ' Only the FoolsCap that matches adds its single Fls code. NONE, or any value
                ' without a case here, adds nothing.
                Select Case objDeviceInfo.WhatIsMyFoolsCap
                    Case CEnumDefine.FoolsCapType.FLS1
                        .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1")))
                    Case CEnumDefine.FoolsCapType.FLS2
                        .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2")))
                    Case CEnumDefine.FoolsCapType.FLS3
                        .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3")))
                    Case CEnumDefine.FoolsCapType.FLS4
                        .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4")))
                    Case CEnumDefine.FoolsCapType.FLS5
                        .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5")))
                    Case CEnumDefine.FoolsCapType.FLS6
                        .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6")))
                    Case CEnumDefine.FoolsCapType.NONE
                End Select

                ' Part Specific
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    ' Japan and North America each add three sizes and Europe adds four. Any other
                    ' market area adds none.
                    Case CEnumDefine.MarketAreaType.JAPAN
                        .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))
                        .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                        .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL")))
                    Case CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6")))
                        .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5")))
                        .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325")))
                    Case CEnumDefine.MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                        .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13")))
                        .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15")))
                        .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18")))
                End Select

            End With

            ' Example: a Europe device with FLS2 gets 14 + 1 + 4 = 19 items.
            Return objPaperSizeItems
        End Function

        ''' <summary>
        ''' Get Paper-Size Item List for device A4
        ''' </summary>
        ''' <param name="objDeviceInfo">Device Information</param>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Function GetPaperSizeItemListForA4Device(ByVal objDeviceInfo As CDevice, ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey) As ArrayList
            ' Like GetPaperSizeItemList, but A3, B4, In11x17 and 8K_3 are left out of the leading
            ' block, and five more common sizes come after the market extras.
            Dim objPaperSizeItems As New ArrayList
            ' Common Section
            With objPaperSizeItems
                .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4")))
                .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5")))
                .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5")))
                .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6")))
                .Add(New CComboBoxListItem("A6", CResource.GetResource("SizeCode_A6")))

                .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14")))
                .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11")))
                .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2")))
                .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2")))
                .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3")))
                ' This Select has no FLS4 case, so an A4 device with FLS4 gets no Fls code.
                Select Case objDeviceInfo.WhatIsMyFoolsCap
                    Case CEnumDefine.FoolsCapType.FLS1
                        .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1")))
                    Case CEnumDefine.FoolsCapType.FLS2
                        .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2")))
                    Case CEnumDefine.FoolsCapType.FLS3
                        .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3")))
                    Case CEnumDefine.FoolsCapType.FLS5
                        .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5")))
                    Case CEnumDefine.FoolsCapType.FLS6
                        .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6")))
                    Case CEnumDefine.FoolsCapType.NONE
                End Select

                ' Part Specific
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case CEnumDefine.MarketAreaType.JAPAN
                        .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))
                        .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                        .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL")))
                    Case CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6")))
                        .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5")))
                        .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325")))
                    Case CEnumDefine.MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                        .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13")))
                        .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15")))
                        .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18")))
                End Select

                ' Common Section
                .Add(New CComboBoxListItem("JapaneseDoublePostCard", CResource.GetResource("SizeCode_JapaneseDoublePostCard")))
                ' This trailing common block of five sizes, which starts with
                ' JapaneseDoublePostCard, comes after the market extras on every device, so the
                ' regional sizes sit between the Fls entry and these.
                .Add(New CComboBoxListItem("In8x10", CResource.GetResource("SizeCode_In8x10")))
                .Add(New CComboBoxListItem("In8_1_2x12_11_16", CResource.GetResource("SizeCode_In8_1_2x12_11_16")))
                .Add(New CComboBoxListItem("In8x10_1_2", CResource.GetResource("SizeCode_In8x10_1_2")))
                .Add(New CComboBoxListItem("B5_ISO", CResource.GetResource("SizeCode_B5_ISO")))

            End With

            ' Example: a Japan device with FLS1 gets 10 + 1 + 3 + 5 = 19 items.
            Return objPaperSizeItems
        End Function
        ''' <summary>
        ''' Create List Column
        ''' </summary>
        Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' Each column is given its SUBITEM index, so the columns appear in the order of those
            ' constants, from edit mode at 0 to address at 4. Code that fills sub-items must use
            ' the same indices. The address column's width of -2, unlike the fixed pixel widths of
            ' the others, is passed to CListColumn as is.
            Dim objListColumnCollection As New CListView.CListColumnCollection

            With objListColumnCollection
                ''Status
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
                ''No
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
                ''Name
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_ProgramKeyName"), 150, HorizontalAlignment.Left, True))
                ''Type
                .Add(New CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode"), 55, HorizontalAlignment.Left, True))
                ''Destination
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Reset List Column
        ''' </summary>
        ''' <param name="objListColumnCollection">List Column Collection</param>
        ''' <param name="lstView">List View</param>
        Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                                ByVal lstView As ListView)
            ' ListView.Clear removes every item as well as every column, so callers must fill the
            ' rows again after resetting the columns.
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Setting Default Value for Program Key Collection
        ''' </summary>
        ''' <param name="objProgramKeyCollection">Program Key Collection</param>
        Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal IsA4Device As Boolean)
            ' Keys that do not exist get the full scan and fax defaults. Keys that exist keep
            ' their settings but have empty or zero sizes and zooms filled in. Every key, existing
            ' or not, then has a port of "0" replaced.
            For Each objProgramKey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                If objProgramKey.IsExist = False Then
                    SetDefaultValue_ScanFax(objProgramKey, IsA4Device)
                Else
                    With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                        ' An empty text, or text that CDbl reads as 0 (e.g. "0.0"), becomes "30".
                        ' Non-numeric text throws an InvalidCastException from CDbl. The same rule
                        ' applies to Y.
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

                    ' Zoom uses the same rule as the original size above, but fills in "1" instead
                    ' of "30".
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


                With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    ' Only the exact text "0" is replaced, here with 21 and with 80 for WebDav
                    ' below. An empty port or "00" is left as it is.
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
        ''' Setting Default Value
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Sub SettingDefault(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal IsA4Device As Boolean)
            ' Keeps the key's name, send group, send mode and network fax model, resets everything
            ' else, and then applies the scan, fax and refer defaults.
            Dim strName As String = objProgramKey.Name
            Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
            Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
            Dim strFaxMode As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

            ' SetDefault runs only after the four values above have been saved, because it resets
            ' them along with everything else.
            objProgramKey.SetDefault(False)

            objProgramKey.Name = strName
            With objProgramKey
                With .SendConfiguration
                    .SendGroup = strSendGroup
                    .AddressInfo.SendMode = strSendMode
                End With
                .FaxConfiguration.NetworkFaxMode.Model = strFaxMode
            End With
            ' The saved values are restored before this call, since SetDefaultValue_ScanFax
            ' branches on the key's WhatIsMySendMode and WhatIsMyTargetModel.
            SetDefaultValue_ScanFax(objProgramKey, IsA4Device)
            SetDefaultValue_Reffer(objProgramKey)
        End Sub

        ''' <summary>
        ''' Setting Default Value Reffer
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey)
            objProgramKey.ReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' Setting Default Value for Scan / Fax
        ''' </summary>
        ''' <param name="objProgramKey">Program Key</param>
        Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal IsA4Device As Boolean)
            ' The defaults are built on a new key and then copied over. This replaces the target's
            ' whole ScanConfiguration, not single fields.
            Dim objProgramKey_Temp As New DataObjectV613.Device.Address.CProgramKey
            If IsA4Device Then
                ' On A4 devices the original size gets its A4 defaults first. The X and Y set just
                ' below are applied after this, so both end as "30" either way.
                objProgramKey_Temp.ScanConfiguration.OriginalSize.SetDefaultForA4()
            End If
            With objProgramKey_Temp
                ' Scan
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                .ScanConfiguration.OriginalErase.IsFrameErase = True

                ' The branch reads the real key's send mode and target model, not those of the
                ' temporary key.
                Select Case objProgramKey.WhatIsMySendMode()
                    Case SendModeType.SIPFAX, SendModeType.IPADDRESSFAX
                        Select Case objProgramKey.WhatIsMyTargetModel
                            Case CEnumDefine.TargetModelType.Color
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                .ScanConfiguration.FileFormat = "Pdf"
                                ' SIP and IP address fax keys whose target model is not Color get
                                ' non-auto Black color. That color info is copied into the real
                                ' key's JobCommonConfiguration, the only setting outside
                                ' ScanConfiguration that this method changes.
                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy()
                        End Select
                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select
                ' A copy is assigned, so the key does not share the ScanConfiguration object with
                ' the temporary key.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy()
            End With
        End Sub

        ''' <summary>
        ''' Marks the key as removed but leaves it in its collection. DataCount counts keys marked
        ''' Deleted or NotRegistered as empty.
        ''' </summary>
        Shared Sub DeleteProgramKey(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey)
            With objProgramKey
                ' Registered and both error-entried flags become Deleted. Appended and
                ' OnErrorDuplicate become NotRegistered. Any other flag, such as an already
                ' deleted one, is left as it is.
                Select Case .EditFlag
                    Case EEditFlag.Registered
                        .EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case EEditFlag.Appended, EEditFlag.OnErrorDuplicate
                        .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.Modified
                        .EditFlag = CEnumDefine.EEditFlag.Deleted
                End Select
                ' The name is cleared for every flag, including flags the Select leaves unchanged.
                ' All other settings are kept, unlike RemoveAbbrData, which calls SetDefault.
                .Name = ""
            End With
        End Sub

#Region " Ifax Section "
        ''' <summary>
        ''' Get Compress Item List
        ''' </summary>
        Shared Function GetCompressionItemList() As ArrayList
            Dim cboCompressItems As New ArrayList

            With cboCompressItems
                ' Three compression codes are offered, in the order MMR, MR, MH.
                .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Resolution_Mmr")))
                .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Resolution_Mr")))
                .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Resolution_Mh")))
            End With

            Return cboCompressItems
        End Function

        ''' <summary>
        ''' Get Paper-Size Item List
        ''' </summary>
        Shared Function GetPaperSizeItemList() As ArrayList
            Dim cboPaperSizeItems As New ArrayList

            With cboPaperSizeItems
                ' Fixed A3, B4 and A4 codes. The overload below shows the same codes with
                ' market-specific captions.
                .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
            End With

            Return cboPaperSizeItems
        End Function

        ''' <summary>
        ''' Get Paper-Size ListItem  of A4
        ''' </summary>
        Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice) As ArrayList
            Dim cboPaperSizeItems As New ArrayList

            ' North American devices keep the codes A3, B4 and A4 but show the Ledger, Legal and
            ' Letter captions. The stored value does not depend on the market; only the caption
            ' does.
            Select Case objDeviceInfo.WhatIsMyMarketArea
                Case CEnumDefine.MarketAreaType.NorthAmerica
                    With cboPaperSizeItems
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter")))
                    End With
                Case Else
                    With cboPaperSizeItems
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
                    End With
            End Select

            Return cboPaperSizeItems
        End Function

        ''' <summary>
        ''' Get Resolution Item List
        ''' </summary>
        Shared Function GetResolutionItemList() As ArrayList
            Dim cboResolutionItems As New ArrayList

            With cboResolutionItems
                ' Four resolution codes, listed from the highest to the lowest.
                .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Compression_600_600")))
                .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Compression_400_400")))
                .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Compression_200_200")))
                .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Compression_200_100")))
            End With

            Return cboResolutionItems
        End Function

        ''' <summary>
        ''' Get Searchable Pdf Language List Item for Create Pdf
        ''' </summary>
        ''' <param name="SearchablePdfLanguageList">Searchable Pdf Language List</param>
        Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As CSearchablePdfLanguageCollection) As ArrayList
            ' The order of the list follows the device's language collection, not the order of the
            ' Case branches below.
            Dim objSelectLanguageItems As New ArrayList
            With objSelectLanguageItems
                ' An empty collection gives a single item with an empty code and an empty caption,
                ' so the combo still has an entry.
                If SearchablePdfLanguageList.Count < 1 Then
                    'nothing
                    .Add(New CComboBoxListItem("", ""))
                Else
                    For Each objSearchablePdfLanguage As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage In SearchablePdfLanguageList
                        ' Thirty-one language codes are known. A code not listed is dropped
                        ' without error, so a non-empty collection that holds only unknown codes
                        ' gives an empty list, unlike the empty-collection case above.
                        Select Case objSearchablePdfLanguage.Language
                            Case "Ja"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ja")))
                            Case "En"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_En")))
                            Case "Fr"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Fr")))
                            Case "It"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_It")))
                            Case "De"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_De")))
                            Case "Es"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Es")))
                            Case "Zh_Cn"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Zh_Cn")))
                            Case "Zh_Tw"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Zh_Tw")))
                            Case "Ko"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ko")))
                            Case "Nl"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Nl")))
                            Case "Da"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Da")))
                            Case "No"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_No")))
                            Case "Sv"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Sv")))
                            Case "Fi"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Fi")))
                            Case "Pt"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Pt")))
                            Case "Tr"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Tr")))
                            Case "El"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_El")))
                            Case "Cs"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Cs")))
                            Case "Pl"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Pl")))
                            Case "Hu"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Hu")))
                            Case "Sk"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Sk")))
                            Case "Ru"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ru")))
                            Case "Ca"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ca")))
                            Case "Lt"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Lt")))
                            Case "Et"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Et")))
                            Case "Lv"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Lv")))
                            Case "Sl"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Sl")))
                            Case "Ro"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ro")))
                            Case "Uk"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Uk")))
                            Case "Bg"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Bg")))
                            Case "Hr"
                                .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Hr")))

                        End Select
                    Next
                End If
            End With

            Return objSelectLanguageItems
        End Function

        ''' <summary>
        ''' Get Output Type Item List
        ''' </summary>
        Shared Function GetOutputTypeItemList(ByVal IsOcrEnable As Boolean, Optional ByVal sFileFormat As String = "") As ArrayList
            Dim objOutputTypeItems As New ArrayList

            With objOutputTypeItems
                ' With OCR off, ImageOnly is the only choice whatever the format.
                If IsOcrEnable Then
                    ' The default sFileFormat of "", like any format not listed, falls through to
                    ' ImageOnly. Docx gets three choices, Xlsx two and OfficeOpenXml one.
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

            Return objOutputTypeItems
        End Function

        Shared Function GetPdf_A() As ArrayList
            ' Three codes are offered in this order: Pdf_A_1a, Pdf_A_1b, Off.
            Dim objPDF_A As New ArrayList
            'Pdf A-1b
            'Pdf A-1a
            With objPDF_A
                .Add(New CComboBoxListItem("Pdf_A_1a", CResource.GetResource("Pdf_A_1a")))
                .Add(New CComboBoxListItem("Pdf_A_1b", CResource.GetResource("Pdf_A_1b")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("Pdf_A_Off")))
            End With
            Return objPDF_A

        End Function

        ''' <summary>
        ''' check if entry stamp
        ''' </summary>
        Shared Function ChkEntryUserStamp(ByVal objFileListStamp As CFileListStamp) As Boolean
            ' Returns True when at least one registered stamp file has an Entry that converts to
            ' True. An empty list returns False.
            Dim i As Integer
            Dim isEntry As Boolean = False
            For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                ' OrElse stops calling CBool once a True has been found, so a later Entry that is
                ' not boolean text does not throw. Before that point, text such as "yes" makes
                ' CBool throw an InvalidCastException.
                isEntry = isEntry OrElse CBool(objFileListStamp.RegistFileStampList(i).Entry)
            Next
            Return isEntry
        End Function

        ''' <summary>
        ''' check if entry stamp
        ''' </summary>
        Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As CHeaderFooterInf) As Boolean
            ' Returns True when any header or footer stamp has Enable set to exactly "On".
            Dim i As Integer
            Dim isEntry As Boolean = False
            For i = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                If objHeaderFooterStamp.HeaderFooterStampList(i).Enable = "On" Then
                    ' The Boolean and the Integer are combined with a bitwise Or, and the result
                    ' is converted back to Boolean. From False, 0 Or 1 = 1 gives True; once True
                    ' (-1), -1 Or 0 = -1 stays True; 0 Or 0 stays False.
                    isEntry = isEntry Or 1
                Else
                    isEntry = isEntry Or 0
                End If
            Next
            Return isEntry
        End Function

#End Region

#Region " Clipboard Data "
        ''' <summary>
        ''' Get Paste Enable Data
        ''' </summary>
        ''' <param name="objClipProgramKeyCollection">Clip Program Key Collection</param>
        ''' <param name="objMyDeviceInfo">Device Info</param>
        Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As CProgramKeyCollection, _
                                        ByVal objMyDeviceInfo As CDevice, ByVal objParameterInfo As CParameterInfo) As CProgramKeyCollection
            ' Builds a new collection in the same order as the clipboard keys. It holds only keys
            ' whose send mode this device can use, and the clipboard collection is not changed.
            Dim objProgramKeyCollection As New CProgramKeyCollection
            Dim objProgramKey As DataObjectV613.Device.Address.CProgramKey
            Dim objLicenceFunctions As Device.AdminSetting.DetailInfo.CSupportFunction
            objLicenceFunctions = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

            For Each tmpProgramKey As DataObjectV613.Device.Address.CProgramKey In objClipProgramKeyCollection
                ' Cleared on each pass, so a key that is dropped cannot carry over the copy made
                ' for the previous key.
                objProgramKey = Nothing

                With objLicenceFunctions
                    ' The send modes named here are kept only when objParameterInfo reports that
                    ' the device supports them. Every other send mode is copied without a check.
                    Select Case tmpProgramKey.WhatIsMySendMode()
                        Case CEnumDefine.SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objProgramKey = tmpProgramKey.Copy()
                            End If
                        Case CEnumDefine.SendModeType.SIPFAX
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objProgramKey = tmpProgramKey.Copy()
                            End If
                        Case CEnumDefine.SendModeType.IPADDRESSFAX
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objProgramKey = tmpProgramKey.Copy()
                            End If
                        Case CEnumDefine.SendModeType.WEBDAV
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objProgramKey = tmpProgramKey.Copy()
                            End If
                        Case Else
                            objProgramKey = tmpProgramKey.Copy()
                    End Select
                End With

                If objProgramKey IsNot Nothing Then
                    ' Copies the key again when adding it, so the new collection holds a further
                    ' copy, not the object made in the Select above.
                    objProgramKeyCollection.Add(objProgramKey.Copy())
                End If
            Next

            Return objProgramKeyCollection
        End Function

        ''' <summary>
        ''' Get signature setting item list (image control add/sub format)
        ''' </summary>
        Shared Function GetSignatureSettingItemList(ByVal objDevice As DataObjectV613.CDevice) As ArrayList
            Dim objSignItems As New ArrayList

            With objSignItems
                ' Off is always offered first, with a no-setting caption.
                .Add(New CComboBoxListItem("Off", CResource.GetResource("Function_NoSetting")))
                ' Sha1 is offered only when FIPS mode is not enabled on the device, so a FIPS
                ' device gets just Off and Sha256.
                If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsFipsModeEnable Then
                    .Add(New CComboBoxListItem("Sha1", CResource.GetResource("SignatureSetting_ENC_SHA1")))
                End If
                ' Sha256 is always offered and comes last, after Sha1 when that is present.
                .Add(New CComboBoxListItem("Sha256", CResource.GetResource("SignatureSetting_ENC_SHA256")))
            End With

            Return objSignItems
        End Function

#End Region

    End Class

End Namespace
