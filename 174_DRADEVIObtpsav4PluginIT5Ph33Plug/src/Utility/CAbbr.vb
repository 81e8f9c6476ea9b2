' Shared helpers for the speed-dial entries of a device. They check entries and mark failures as
' OnError, count filled and empty slots, and build the send-mode list, the fax-line choices and
' the seven list-view columns. GetPasteEnableData decides which clipboard entries a target device
' may take. The two AddressAbbr overloads place incoming entries into NotRegistered slots,
' scanning forward from a start row, and run each one through Validator. When an entry's send mode
' moves between the Scan and Fax groups, LinkCancelToGroupAndProgram asks the user first and then
' removes the entry from groups and program keys of the other group.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports PSLibrary
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace Utility
''' <summary>
''' Holds only Shared members and keeps no state of its own, so callers pass in every collection and
''' device object it works on.
''' </summary>
Public Class CAbbr
    Inherits CommonBase

#Region "SubItem Index"

    ''' <summary>Subitem Index is 0</summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    ''' <summary>Subitem Index is 1</summary>
    Public Const SUBITEM_NUMBER As Integer = 1
    ''' <summary>Subitem Index is 2</summary>
    Public Const SUBITEM_NAME As Integer = 2
    ''' <summary>Subitem Index is 3</summary>
    Public Const SUBITEM_SEND_MODE As Integer = 3
    ''' <summary>Subitem Index is 4</summary>
    Public Const SUBITEM_ADDRESS As Integer = 4
    ''' <summary>Subitem Index is 5</summary>
    Public Const SUBITEM_WELL_USE As Integer = 5
    ''' <summary>Subitem Index is 6</summary>
    Public Const SUBITEM_SEARCH_KEY As Integer = 6
#End Region

    ''' <summary>
    ''' Returns True only when strErrorResource is still empty after three checks run in order. The
    ''' first is a mode-specific check, the second is Validater.Execute, and the third is the S/MIME
    ''' certificate expiry for Email entries. Each later check runs only if the earlier ones left no
    ''' error, so the caller gets the first error found.
    ''' </summary>
    Public Shared Function Validator(ByVal objAbbr As DataObjectV67.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean
        ' The ByRef message is cleared on every call, so a caller can reuse one variable across
        ' many entries without an old error leaking into the next result.
        strErrorResource = ""
        Select Case objAbbr.WhatIsMySendMode
            Case CEnumDefine.SendModeType.Fax 'Is Not Support Smime
            ' An empty strUseBoxID skips the box check. Any other value is converted with CType to
            ' Boolean, so it must be text such as "True" or "False", or the conversion throws out
            ' of Validator. The AddressAbbr overloads pass Boolean.TrueString.
            Case CEnumDefine.SendModeType.Box
                '=====2011/11/15 Bug #21759   Start=====
                If strUseBoxID <> "" Then
                    '=====2011/11/15 Bug #21759   End=====
                    CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, CType(strUseBoxID, Boolean))
                End If
            ' The FTP port is checked against the port number held in Validater's default
            ' speed-dial entry.
            Case CEnumDefine.SendModeType.Ftp
                CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
        End Select
        If strErrorResource = "" Then
            ' ErrorStatus and ErrorFormatPatternValue are read from Validater right after Execute
            ' fails, so they describe this entry.
            If Not Validater.Execute(objAbbr, IsPrefixSuffix) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            End If
        End If
        '=====2013/08/19 SMime Permit Erro Begin=====
        If strErrorResource = "" Then
            ' Only Email entries whose SmimeData is exactly "Exist" get the certificate check;
            ' "NoExist" or any other value skips it.
            If objAbbr.WhatIsMySendMode = CEnumDefine.SendModeType.Email Then
                Dim objAddress As CAddressInfo
                objAddress = objAbbr.SendConfiguration.AddressInfo
                If objAddress.SmimeData = "Exist" Then
                    ' The certificate is built from the stored CertData bytes. If they cannot be
                    ' parsed, the exception leaves Validator before the Try block starts.
                    Dim objCert As System.Security.Cryptography.X509Certificates.X509Certificate = New System.Security.Cryptography.X509Certificates.X509Certificate(objAddress.SmimeSetting.CertData)
                    Try
                        Dim strExpireDate As String = objCert.GetExpirationDateString()
                        ' Both strings are turned into Date with CType under the current culture.
                        ' For example, a certificate that expires earlier than devDate sets
                        ' "Error_SMime_File". A devDate that cannot be parsed throws instead of
                        ' returning False.
                        If CType(strExpireDate, Date) < CType(devDate, Date) Then
                            strErrorResource = "Error_SMime_File"
                        End If
                    Finally
                        ' Reset releases the certificate's resources whether or not the date
                        ' comparison threw.
                        objCert.Reset()
                        objCert = Nothing
                    End Try
                End If
            End If
        End If
        '=====2013/08/19 SMime Permit Erro End=====
        If strErrorResource = "" Then Return True
        ' Reached whenever any of the three checks left a resource key in strErrorResource.
        Return False
    End Function

    ''' <summary>
    ''' Checks only entries whose IsEntry is True and flags each failure as OnError. Entries that
    ''' pass keep their current EditFlag, and the error text of each failure is discarded.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As CAbbrCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)

        Dim validateMessage As String = ""
        Dim objAbbr As DataObjectV67.Device.Address.CAbbr
        For Each objAbbr In objAbbrCollection
            With objAbbr
                ' AndAlso keeps Validator from running on slots that are not entries.
                If (.IsEntry AndAlso Not Validator(objAbbr, validateMessage, sUseBoxID, devDate, IsPrefixSuffix)) Then
                    .EditFlag = CEnumDefine.EEditFlag.OnError
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Replaces the search key with "Other" for every V6.7 entry whose key is one of the ten values
    ''' listed in IsJapaneseSearchKey. Other keys are left unchanged.
    ''' </summary>
    Public Shared Sub ConvertItemData(ByVal objAbbrCollection As CAbbrCollection)
        Dim objAbbr As DataObjectV67.Device.Address.CAbbr
        For Each objAbbr In objAbbrCollection
            If IsJapaneseSearchKey(objAbbr) Then
                objAbbr.SearchKey = "Other"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each listed Case has an empty body, so a match falls through End Select to Return True. Only
    ''' Case Else returns False. For example, "Ka" gives True and "Other" gives False.
    ''' </summary>
    Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV67.Device.Address.CAbbr) As Boolean
        Select Case objAbbr.SearchKey
            Case "Aa"
            Case "Ka"
            Case "Sa"
            Case "Ta"
            Case "Na"
            Case "Ha"
            Case "Ma"
            Case "Ya"
            Case "RaWa"
            Case "Ascii"
            Case Else : Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The same search-key rewrite as the V6.7 overload, applied to the older v2 data objects.
    ''' </summary>
    Public Shared Sub ConvertItemData(ByVal objAbbrCollection As v2.DataObject.Device.Address.CAbbrCollection)
        Dim objAbbr As v2.DataObject.Device.Address.CAbbr
        For Each objAbbr In objAbbrCollection
            If IsJapaneseSearchKey(objAbbr) Then
                objAbbr.SearchKey = "Other"
            End If
        Next
    End Sub

    ''' <summary>
    ''' The same ten-value match as the V6.7 overload, for v2 entries.
    ''' </summary>
    Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As v2.DataObject.Device.Address.CAbbr) As Boolean
        Select Case objAbbr.SearchKey
            Case "Aa"
            Case "Ka"
            Case "Sa"
            Case "Ta"
            Case "Na"
            Case "Ha"
            Case "Ma"
            Case "Ya"
            Case "RaWa"
            Case "Ascii"
            Case Else : Return False
        End Select
        Return True
    End Function


    ''' <summary>
    ''' Counts Registered, Modified and Appended entries as filled, and every other entry as empty.
    ''' For example, 10 entries with 3 Registered, 1 Modified and 2 OnError give an entry count of 4
    ''' and an empty count of 6.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objAbbrCollection As CAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        Dim objAbbr As DataObjectV67.Device.Address.CAbbr
        intEntryCount = 0
        intEmptyCount = 0
        ' intErrorCount is set to 0 here and is not changed later in this method, so OnError
        ' entries land in the empty count.
        intErrorCount = 0
        For Each objAbbr In objAbbrCollection
            With objAbbr
                Select Case .EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                        ' Validate Error, the class is "EntryErrorData"
                        intEntryCount += 1
                End Select
            End With
        Next
        ' The empty count is derived from the collection size, not counted directly, so it covers
        ' every flag outside the three matched above.
        intEmptyCount = objAbbrCollection.Count - intEntryCount

    End Sub

    ''' <summary>Create AbbrType List</summary>
    ''' <param name="strSendModeList">SendMode List</param>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), ByVal objParameterInfo As GUI.CParameterInfo, ByVal objDeviceInfo As CDevice)
        ' The ten mode names are appended in this fixed order after anything already in the ByRef
        ' array, and the device and parameter arguments do not affect the result. Passing Nothing
        ' gives a ten-element array that starts with "Email".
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

    ''' <summary>Add AbbrType To List</summary>
    ''' <param name="strSendModeList">SendMode List</param>
    ''' <param name="strSendMode">will add SendMode</param>
    Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)
        ' A Nothing array becomes a one-element array. Otherwise the array grows by one through
        ' ReDim Preserve, which copies the array on each call. For example, UBound 2 gives new
        ' index 3 and length 4.
        If strSendModeList Is Nothing Then
            ReDim strSendModeList(0)
            strSendModeList(0) = strSendMode
        Else
            Dim intSendModeListIndex As Integer = UBound(strSendModeList) + 1
            ReDim Preserve strSendModeList(intSendModeListIndex)
            strSendModeList(intSendModeListIndex) = strSendMode
        End If
    End Sub
    ' BugFix #2057,#2065 2010/06/25 Begin
    ''' <summary>IsEdited</summary>
    Public Shared Function IsEdited(ByVal objAbbrCollection As CAbbrCollection) As Boolean
        ' Both IsEdited and IsError hand the question straight to the collection's own property.
        Return objAbbrCollection.IsEdited
    End Function

    ''' <summary>IsError</summary>
    Public Shared Function IsError(ByVal objAbbrCollection As CAbbrCollection) As Boolean
        Return objAbbrCollection.IsError
    End Function
    ' BugFix #2057,#2065 2010/06/25 End

    Public Shared Function GetComLineItemList(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As ArrayList
        'Support Line1
        Dim comLineList As New ArrayList()
        ' "None" and "Line1" are always offered. Line2 to Line4 are added only when the device
        ' supports that fax line and its line setting is not "ReceiveOnly". The item keys are the
        ' same CommLine strings that GetPasteEnableData and AddressAbbr compare against.
        With comLineList
            .Add(New v2.Library.Combo.CComboBoxListItem("None", CResource.GetResource("CommLine_None", "", "")))
            .Add(New v2.Library.Combo.CComboBoxListItem("Line1", CResource.GetResource("CommLine_1", "", "")))

            '#8367 S
            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd _
            And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                .Add(New v2.Library.Combo.CComboBoxListItem("Line2", CResource.GetResource("CommLine_2", "", "")))
            End If
            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd _
            And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                .Add(New v2.Library.Combo.CComboBoxListItem("Line3", CResource.GetResource("CommLine_3", "", "")))
            End If
            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th _
            And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                .Add(New v2.Library.Combo.CComboBoxListItem("Line4", CResource.GetResource("CommLine_4", "", "")))
            End If
            '#8367 E
        End With
        Return comLineList
    End Function

    ''' <summary>CreateListColumns</summary>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
        ' Builds seven columns keyed by the SUBITEM constants. In this method, objNoColumn holds
        ' the status column at index 0 and objStatusColumn holds the number column at index 1.
        Dim objListColumnCollection As CListView.CListColumnCollection
        objListColumnCollection = New CListView.CListColumnCollection

        With objListColumnCollection

            Dim objNoColumn As New CListColumn(SUBITEM_EDIT_MODE, _
                                                   CResource.GetResource("ListColumn_Status", "", ""), _
                                                   65, _
                                                   HorizontalAlignment.Left, _
                                                   True)

            '1. No Column
            Dim objStatusColumn As New CListColumn(SUBITEM_NUMBER, _
                                                   CResource.GetResource("ListColumn_No", "", ""), _
                                                   40, _
                                                   HorizontalAlignment.Center, _
                                                   True)

            '2. Dial Name
            Dim objNameColumn As New CListColumn(SUBITEM_NAME, _
                                                 CResource.GetResource("ListColumn_DialName", "", ""), _
                                                 150, _
                                                 HorizontalAlignment.Left, _
                                                 True)

            '3. Send Mode
            Dim objSendModeColumn As New CListColumn(SUBITEM_SEND_MODE, _
                                            CResource.GetResource("ListColumn_SendMode", "", ""), _
                                            55, _
                                            HorizontalAlignment.Left, _
                                            True)

            '4. Address
            Dim objAddressColumn As New CListColumn(SUBITEM_ADDRESS, _
                                           CResource.GetResource("ListColumn_Address", "", ""), _
                                           -2, _
                                           HorizontalAlignment.Left, _
                                           True)

            '5. Well Use
            Dim objWellUseColumn As New CListColumn(SUBITEM_WELL_USE, _
                                                    CResource.GetResource("ListColumn_WellUse", "", ""), _
                                                    55, _
                                                    HorizontalAlignment.Left, _
                                                    True)

            '6. Search Key
            Dim objSearchKeyColumn As New CListColumn(SUBITEM_SEARCH_KEY, _
                                                      CResource.GetResource("ListColumn_SearchKey", "", ""), _
                                                      55, _
                                                      HorizontalAlignment.Left, _
                                                      True)

            ' Columns are added in index order 0 to 6, so each column's position in the collection
            ' equals its SUBITEM constant.
            .Add(objNoColumn)
            .Add(objStatusColumn)
            .Add(objNameColumn)
            .Add(objSendModeColumn)
            .Add(objAddressColumn)
            .Add(objWellUseColumn)
            .Add(objSearchKeyColumn)

        End With

        Return objListColumnCollection
    End Function

    ''' <summary>ResetListColumns</summary>
    ''' <param name="objListColumnCollection"></param>
    ''' <param name="lstView"></param>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
        ' ListView.Clear removes all items as well as all columns, so any rows must be loaded
        ' again after this call.
        Dim objListColumn As CListView.CListColumn

        With lstView
            .Clear()
            For Each objListColumn In objListColumnCollection
                ' Each column object adds its own header to the ListView, in collection order.
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>GetPasteEnableData</summary>
    ''' <param name="objClipDeviceManagementInfo"></param>
    ''' <param name="objClipAbbrCollection"></param>
    ''' <param name="objMyDeviceInfo"></param>
    ''' <param name="objMyDeviceManagementInfo"></param>
    ''' <param name="objParameterInfo"></param>
    Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                               ByVal objClipAbbrCollection As CAbbrCollection, _
                                               ByVal objMyDeviceInfo As CDevice, _
                                               ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                               ByVal objParameterInfo As GUI.CParameterInfo) As CAbbrCollection
        ' Returns a new collection holding copies of only those clipboard entries that the target
        ' device can take. Entries whose send mode is not allowed are dropped, and the clipboard
        ' collection itself is not changed.
        Dim objAbbrCollection As CAbbrCollection
        objAbbrCollection = New CAbbrCollection

        Dim objNewAbbr As DataObjectV67.Device.Address.CAbbr
        Dim objOriginalAbbr As DataObjectV67.Device.Address.CAbbr

        Const FAX_LINE2 As String = "Line2"
        Const FAX_LINE3 As String = "Line3"
        Const FAX_LINE4 As String = "Line4"

        For Each objOriginalAbbr In objClipAbbrCollection
            objNewAbbr = Nothing

            ' Inside this With, the bare .IsSupport… members refer to the target device's
            ' SupportFunction, not the source device's.
            With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Select Case objOriginalAbbr.WhatIsMySendMode
                    ' Box entries are copied only when source and target have the same MAC
                    ' address, that is, when pasting within the same device.
                    Case CEnumDefine.SendModeType.Box
                        ' Bug 8948,Copy Box The Source and Target is the same else can not copy
                        If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                            ' BugFix #1960 2010/04/10 Begin
                            objNewAbbr = objOriginalAbbr.Copy()
                            ' BugFix #1960 2010/04/10 End
                        End If

                    Case CEnumDefine.SendModeType.Fax
                        ' AndAlso binds tighter than OrElse, so this reads as IsSupportFax OrElse
                        ' (IsPrefixSuffix AndAlso the HDD is installed).
                        If .IsSupportFax OrElse objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                            objNewAbbr = objOriginalAbbr.Copy()
                            ' ticket #553
                            If Not objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                                ' When the line is not chosen automatically, a Line2, Line3 or
                                ' Line4 that the target does not support is reset to "None". Here
                                ' only support is checked, not a ReceiveOnly setting.
                                If objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = FAX_LINE2 And Not .IsSupportFax2nd Then
                                    objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                                If objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = FAX_LINE3 And Not .IsSupportFax3rd Then
                                    objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                                If objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = FAX_LINE4 And Not .IsSupportFax4th Then
                                    objNewAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If
                            ' end ticket #553
                        End If
                    Case CEnumDefine.SendModeType.Email
                        objNewAbbr = objOriginalAbbr.Copy()
                    ' FTP and SMB entries need scan support on the target.
                    Case CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Smb
                        If .IsSupportScan Then
                            objNewAbbr = objOriginalAbbr.Copy()

                            ' BagFix Ticket #1267
                            If objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                                ' In PKI mode, the SMB user and password are blanked for FTP
                                ' entries as well as SMB entries, because both modes share this
                                ' branch.
                                objNewAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                                objNewAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                            End If
                            ' End Ticket #1267


                        End If
                        ' ticket #620
                    Case CEnumDefine.SendModeType.Ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objNewAbbr = objOriginalAbbr.Copy()
                        End If
                    ' Universal-send entries are never pasted. Any mode not listed in this Select is also
                    ' skipped, because objNewAbbr stays Nothing.
                    Case CEnumDefine.SendModeType.UniversalSend
                    Case CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objNewAbbr = objOriginalAbbr.Copy()
                        End If
                    Case CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objNewAbbr = objOriginalAbbr.Copy()
                        End If
                    Case CEnumDefine.SendModeType.WebDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objNewAbbr = objOriginalAbbr.Copy()
                        End If
                        ' end ticket #620
                End Select
            End With


            ' objNewAbbr stays Nothing for every mode that was refused above, so only accepted
            ' entries reach the licence step and the Add.
            If Not IsNothing(objNewAbbr) Then
                '8246 BEGIN - Licence Infomation are keept for LOCALBOX entries
                If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                    ' When pasting to a different device, the entry's licence is set to "Level"
                    ' and takes the original's possible level. A group number of "0" becomes "1".
                    objNewAbbr.ReferLicence.UseReferLicence = "Level"
                    objNewAbbr.ReferLicence.ReferPossibleLevel = objOriginalAbbr.ReferLicence.ReferPossibleLevel
                    If (objNewAbbr.ReferLicence.ReferGroupNo = "0") Then
                        objNewAbbr.ReferLicence.ReferGroupNo = "1"
                    End If
                End If
                '8246 END


                If Not objNewAbbr Is Nothing Then
                    ' A further copy of the prepared entry is added, so the returned collection
                    ' shares no object with the clipboard data.
                    objAbbrCollection.Add(objNewAbbr.Copy)
                End If


            End If
        Next

        ' BugFix #2457 2010/08/27 Begin
        If objMyDeviceInfo.WhatIsMyMarketArea <> CEnumDefine.MarketAreaType.Japan Then
            ' For markets other than Japan, the listed search keys in the pasted entries are
            ' replaced with "Other".
            ConvertItemData(objAbbrCollection)
        End If
        ' BugFix #2457 2010/08/27 End

        Return objAbbrCollection
    End Function
    ''' <summary>
    ''' Returns No when the user declines, and leaves groups and program keys unchanged. Otherwise
    ''' it returns OK, after changing links only if the Scan or Fax group of the send mode actually
    ''' changed.
    ''' </summary>
    Public Shared Function LinkCancelToGroupAndProgram( _
                            ByVal objOriginalAbbr As DataObjectV67.Device.Address.CAbbr, _
                            ByVal objEditAbbr As DataObjectV67.Device.Address.CAbbr, _
                            ByVal objGroupAbbrCollection As CGroupAbbrCollection, _
                            ByVal objProgramKeyCollection As CProgramKeyCollection, _
                            ByVal objParameterInfo As GUI.CParameterInfo) As System.Windows.Forms.DialogResult

        ' Both modes are reduced to a send group first, so a change such as Email to Ftp (Scan to
        ' Scan) needs no prompt, but Email to Fax (Scan to Fax) does.
        Dim OriginalSendGroupType As CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
        Dim EditSendModeType As CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)
        ' 20090927 No 3 BugFix #1145 Begin
        ' If this Abbr is just add or delete Nothing change to link
        If objEditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
            ' An entry that is still NotRegistered has no links yet, so nothing needs to change.
            Return DialogResult.OK
        End If
        ' 20090927 No 3 BugFix #1145 End

        If EditSendModeType = OriginalSendGroupType Then
            Return DialogResult.OK
        End If

        Dim j As Integer
        Dim intDeleteIndex As Integer
        Dim intAbbrCount As Integer

        Dim objMessageBox As CMessageBox

        objMessageBox = New CMessageBox(objParameterInfo.MessageBoxTitle)

        ' The user is asked before anything is modified, so answering No leaves every collection
        ' untouched.
        If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = Windows.Forms.DialogResult.No Then
            Return Windows.Forms.DialogResult.No
        End If

        ' Only groups that are entries or in error, and whose send group differs from the edited
        ' entry's new group, are touched. No group is touched when the new group is DoNotCare.
        For Each objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr In objGroupAbbrCollection
            With objGroupAbbr
                If .IsEntry Or .IsError Then
                    If EditSendModeType <> CEnumDefine.SendGroupType.DoNotCare Then
                        If .WhatIsMySendGroup <> EditSendModeType Then
                            ' -1 marks that this speed-dial number was not found in the group's
                            ' list.
                            intDeleteIndex = -1
                            intAbbrCount = .AbbrNoList.Count
                            For j = 0 To intAbbrCount - 1
                                ' Numbers are compared as integers, so string forms such as "05"
                                ' and "5" match.
                                If CInt(.AbbrNoList(j)) = CInt(objEditAbbr.AbbrNo) Then
                                    intDeleteIndex = j
                                    Exit For
                                End If
                            Next
                            If intDeleteIndex <> -1 Then
                                .AbbrNoList.RemoveAt(intDeleteIndex)
                                ' Removing a member from a newly Appended group sets its flag to
                                ' Registered.
                                If .EditFlag = CEnumDefine.EEditFlag.Appended Then
                                    ' 20091001 No 10 BugFix #1148 Begin
                                    .EditFlag = CEnumDefine.EEditFlag.Registered
                                    ' 20091001 No 10 BugFix #1148 End
                                End If
                                intAbbrCount -= 1
                            End If

                            ' The group is deleted when its list is empty. This includes a group
                            ' whose list was already empty before this pass, even if nothing was
                            ' removed from it.
                            If intAbbrCount = 0 Then

                                CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                            End If
                        End If
                    End If
                End If
            End With
        Next

        ' Program keys of the other group that dial this entry directly, through send mode Abbr,
        ' are deleted. This runs after the group pass.
        For Each objProgramKey As DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                If .IsEntry Or .IsError Then
                    If EditSendModeType <> CEnumDefine.SendGroupType.DoNotCare Then
                        If .WhatIsMySendGroup <> EditSendModeType Then
                            If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                                If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                                    CProgramKey.DeleteProgramKey(objProgramKey)
                                End If
                            End If
                        End If
                    End If
                End If
            End With
        Next

        ' The list view is refreshed once, after both passes.
        objParameterInfo.UpdateListViewByDeleteSpeedDial()

        Return System.Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>
    ''' Email, Ftp, Smb, Box, Ifax, Abbr, GroupAbbr, UniversalSend, None and the empty string all
    ''' map to Scan, and Fax maps to Fax.
    ''' </summary>
    Private Shared Function GetSendGroupType(ByVal strSendMode As String) As CEnumDefine.SendGroupType
        Select Case strSendMode
            Case "Email"
                Return CEnumDefine.SendGroupType.Scan
            Case "Ftp", "Smb"
                Return CEnumDefine.SendGroupType.Scan
            Case "Fax"
                Return CEnumDefine.SendGroupType.Fax
            Case "Box", "Ifax", "Abbr", "GroupAbbr", "UniversalSend", "None", ""
                Return CEnumDefine.SendGroupType.Scan
            ' SipFax, IPAddressFax and any unlisted string, such as "WebDav", leave the Select
            ' without a Return, so the function gives the enum's default value of zero.
            Case "SipFax"
            Case "IPAddressFax"
        End Select
    End Function

    ''' <summary>
    ''' Only SipFax triggers a conversion. Fax returns at once, and any other mode also leaves the
    ''' entries unchanged.
    ''' </summary>
    Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As CAbbrCollection, ByVal _SendMode As CEnumDefine.SendModeType, ByVal _TargetModel As CEnumDefine.TargetModelType)
        If _SendMode = CEnumDefine.SendModeType.Fax Then Return
        Dim objAbbr As DataObjectV67.Device.Address.CAbbr
        ' Every entry is converted, whatever its current mode.
        If _SendMode = CEnumDefine.SendModeType.SipFax Then
            For Each objAbbr In objAbbrCollection
                objAbbr.SendConfiguration.AddressInfo.SendMode = CEnumDefine.SendModeType.SipFax.ToString()
                ' The fax number is moved, not copied: it is set on the SipFax side and then
                ' cleared on the Fax side. The network fax model is set to the target model's enum
                ' name.
                objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
                objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Places each source entry into the next Delete-flagged slot at or after intEditStartRow,
    ''' scanning forward only, and returns how many were placed. For example, with start row 3, only
    ''' slots 3 and 5 flagged Delete, and 3 sources, the sources go to 3 and 5, the third is
    ''' dropped, and 2 is returned.
    ''' </summary>
    ''' <summary>
    ''' Adds an old device's speed dials (v2 data, as DeviceImportLib reads them) into the free
    ''' numbers from intEditStartRow on, converted to V6.7 and checked; returns how many were added.
    ''' </summary>
    Public Shared Function AddressAbbr(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As CAbbrCollection, ByVal intEditStartRow As Integer, ByVal IsPrefixSuffix As Boolean) As Integer
        ' The source entries are v2 objects. Each one found a slot is converted to V6.7 here
        ' before it is placed.
        Dim intToStartRow As Integer = intEditStartRow
        Dim intCount As Integer = 0
        Dim strErrorResource As String = ""

        ' The outer loop always runs over every source. Once no free slot is left, the inner loop
        ' has no rows to scan and the remaining sources are dropped.
        For intFromCount As Integer = 0 To objFromData.Count - 1
            For intToCount As Integer = intToStartRow To objToData.Count - 1
                ' A target slot counts as free only when its EditFlag is NotRegistered.
                If objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                    ' The slot's number is written onto the source object before conversion, so
                    ' the converted entry keeps the slot's number. The caller's v2 collection is
                    ' changed by this.
                    objFromData.Item(intFromCount).AbbrNo = objToData.Item(intToCount).AbbrNo
                    ' The converted entry replaces the slot object, and is then flagged Appended
                    ' so that DataCount and EmptyDataCount count it as an entry.
                    objToData.Item(intToCount) = DataConvertV67.UnityToUnity.V20toV67.Address.CAbbr.ConvertItem(objFromData.Item(intFromCount), Nothing)
                    objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.Appended
                    ' The box check is forced on with "True", and the current time as text is used
                    ' for the certificate expiry date.
                    If Not Validator(objToData.Item(intToCount), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSuffix) Then
                        objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                    ' The next search starts after the slot just filled, so slots are never reused
                    ' and are filled in rising order.
                    intToStartRow = intToCount + 1
                    intCount += 1
                    Exit For
                End If
            Next
        Next

        Return intCount
    End Function

    ''' <summary>
    ''' Works like the v2 overload for V6.7 entries. In addition, it fixes S/MIME data and fax lines
    ''' so they fit the target device before validating. Returns the number of entries placed.
    ''' </summary>
    Public Shared Function AddressAbbr(ByVal objFromData As CAbbrCollection, ByVal objToData As CAbbrCollection, ByVal intEditStartRow As Integer, ByVal IsPrefixSuffix As Boolean, ByVal objSupportFunction As CSupportFunction, ByVal objMultiLinesLineSetting As CMultiLinesLineSetting) As Integer
        Dim intSelectedIndex As Integer = intEditStartRow
        Dim intAddException As Integer = 0
        Dim strErrorResource As String = ""

        For intFromCopyDataIndex As Integer = 0 To objFromData.Count - 1

            For intToIndex As Integer = intSelectedIndex To objToData.Count - 1
                If objToData(intToIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then

                    ' The source object itself is flagged Modified and placed into the slot, not a
                    ' copy. After this, both collections hold the same object.
                    objFromData(intFromCopyDataIndex).EditFlag = CEnumDefine.EEditFlag.Modified
                    objFromData(intFromCopyDataIndex).AbbrNo = objToData(intToIndex).AbbrNo

                    ' For example, with start row 0, target flags Registered, NotRegistered,
                    ' NotRegistered and three sources, the sources go to slots 1 and 2 and the
                    ' third is dropped.
                    objToData(intToIndex) = objFromData(intFromCopyDataIndex)

                    ' An entry that claims S/MIME data but has no setting object becomes
                    ' "NoExist". Otherwise the setting's AddressNo is synced to the new slot
                    ' number.
                    If objToData(intToIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                        If objToData(intToIndex).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                            objToData(intToIndex).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                        Else
                            objToData(intToIndex).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(intToIndex).AbbrNo
                        End If
                    End If

                    With objToData(intToIndex)
                        ' Fax lines are reset to "None" when the target lacks that line or has it
                        ' set to "ReceiveOnly".
                        If .WhatIsMySendMode = CEnumDefine.SendModeType.Fax Then

                            If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                If Not objSupportFunction.IsSupportFax2nd OrElse objMultiLinesLineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If

                            ' Each check reads the current value, so a line already reset to
                            ' "None" by an earlier check is not matched again.
                            If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                                If Not objSupportFunction.IsSupportFax3rd OrElse objMultiLinesLineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If

                            If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                If Not objSupportFunction.IsSupportFax4th OrElse objMultiLinesLineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If

                        End If

                    End With
                    ' As in the v2 overload, a failed check flags the placed entry OnError;
                    ' otherwise it stays Modified.
                    If Not Validator(objToData(intToIndex), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSuffix) Then
                        objToData(intToIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                    End If

                    ' Only slots after the one just filled are searched next.
                    intSelectedIndex = intToIndex + 1
                    intAddException += 1
                    Exit For
                End If
            Next
        Next

        Return intAddException

    End Function

    ''' <summary>EmptyDataCount</summary>
    ''' <param name="objAbbrCollection"></param>
    Public Shared Function EmptyDataCount(ByVal objAbbrCollection As CAbbrCollection) As Integer
        ' Returns only the empty count, using the same three filled flags as DataCount.
        ' intEntryCount starts at the Integer default of 0.
        Dim objAbbr As DataObjectV67.Device.Address.CAbbr
        Dim intEntryCount As Integer        ' BugFix #2618 2010/09/02

        ' BugFix #2618 2010/09/02 Begin

        For Each objAbbr In objAbbrCollection
            With objAbbr
                Select Case .EditFlag
                    Case CEnumDefine.EEditFlag.Registered _
                    , CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Appended
                        ' Validate Error, the class is "EntryErrorData"
                        intEntryCount += 1
                End Select
            End With
        Next

        Return objAbbrCollection.Count - intEntryCount
        ' BugFix #2618 2010/09/02 End
    End Function

    ''' <summary>
    ''' Blanks the SMB user and password only for entries whose SendMode text is "Smb". Unlike the
    ''' paste path, FTP entries are left unchanged here.
    ''' </summary>
    Public Shared Sub ConvertSendMode4PKI(ByVal objAbbrCollection As CAbbrCollection)

        Dim objAbbr As DataObjectV67.Device.Address.CAbbr
        For Each objAbbr In objAbbrCollection
            If objAbbr.SendConfiguration.AddressInfo.SendMode = "Smb" Then

                objAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                objAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty

            End If
        Next
    End Sub

End Class
End Namespace
