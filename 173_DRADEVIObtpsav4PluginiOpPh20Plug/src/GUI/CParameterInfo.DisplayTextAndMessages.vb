' Turns device setting codes and setting objects into display text for the tree and list views,
' sizes list view columns, and refreshes the setting trees after a device is loaded. Most of the
' text comes from string fields and string arrays kept elsewhere in the class, so every lookup
' returns whatever text those fields hold, and an unknown code usually yields an empty string.
' UpdateTree and UpdateTree_Admin share one sequence: clear the per-node error and edit flags,
' rebuild the trees, refresh any open views, then enable the write button only when nothing is in
' error and something has been edited.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SharedControl.CToolBarButtonGUI
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace GUI

    Partial Public Class CParameterInfo

#Region "Method"

        ''' <summary>
        ''' Maps a search key code to an entry of mySearchKey: the first ten codes use fixed slots 0
        ''' to 9, and the rest use the TreeItem_ constants as indices. Select Case takes the first
        ''' matching branch, so for "Other" the TreeItem_FaxRoot slot is returned and the
        ''' TreeItem_FaxMultiLine branch is never reached. Any code not listed returns an empty
        ''' string.
        ''' </summary>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String
            Select Case strSearchKey
                Case "Aa"
                    Return mySearchKey(0)
                Case "Ka"
                    Return mySearchKey(1)
                Case "Sa"
                    Return mySearchKey(2)
                Case "Ta"
                    Return mySearchKey(3)
                Case "Na"
                    Return mySearchKey(4)
                Case "Ha"
                    Return mySearchKey(5)
                Case "Ma"
                    Return mySearchKey(6)
                Case "Ya"
                    Return mySearchKey(7)
                Case "RaWa"
                    Return mySearchKey(8)
                Case "Ascii"
                    Return mySearchKey(9)
                Case "Abc"
                    Return mySearchKey(TreeItem_ProgramKeySetting)
                Case "Def"
                    Return mySearchKey(TreeItem_TitleSetting)
                Case "Ghi"
                    Return mySearchKey(TreeItem_TextSetting)
                Case "Jkl"
                    Return mySearchKey(TreeItem_PrefixSetting)
                Case "Mno"
                    Return mySearchKey(TreeItem_BoxInfo)
                Case "Pqrs"
                    Return mySearchKey(TreeItem_AdminSetting)
                Case "Tuv"
                    Return mySearchKey(TreeItem_OnLineSupport)
                Case "Wxyz"
                    Return mySearchKey(TreeItem_Scan)
                Case "Other"
                    Return mySearchKey(TreeItem_FaxRoot)
                Case "Other"
                    Return mySearchKey(TreeItem_FaxMultiLine)
                Case NO_SETTING
                    Return mySearchKey(TreeItem_SecurityRoot)
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Speed-dial form of GetSendModeName, with blnEntry fixed to True; for speed dial the flag
        ''' has no effect on the result.
        ''' </summary>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
        End Function

        ''' <summary>
        ''' Program-key form of GetSendModeName; blnEntry picks the text used for the "None" send
        ''' mode.
        ''' </summary>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
        End Function

        ''' <summary>
        ''' Turns a send mode code into its display name from mySendModeString. Fixed slots 0 to 9
        ''' cover the older modes, and the TreeItem_ constants index the newer ones. Only "None"
        ''' depends on the other arguments.
        ''' </summary>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String
            Select Case strSendMode
                ' For "None", speed dial and non-entry program keys share the
                ' TreeItem_ProgramKeySetting slot, while a program key entry uses slot 0. Any
                ' other enmAbbrType matches no inner branch and falls out of the Select to the
                ' final Return "".
                Case "None"
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                        Case AbbrType.ProgramKey
                            If blnEntry Then
                                Return mySendModeString(0)
                            Else
                                Return mySendModeString(TreeItem_ProgramKeySetting)
                            End If
                    End Select
                Case "Email"
                    Return mySendModeString(1)
                Case "Smb"
                    Return mySendModeString(2)
                Case "Box"
                    Return mySendModeString(3)
                Case "Ifax"
                    Return mySendModeString(4)
                Case "Fax"
                    Return mySendModeString(5)
                Case "Abbr"
                    Return mySendModeString(6)
                Case "GroupAbbr"
                    Return mySendModeString(7)
                Case "UniversalSend"
                    Return mySendModeString(8)
                Case "Ftp"
                    Return mySendModeString(9)
                Case "SipFax"
                    Return mySendModeString(TreeItem_TitleSetting)
                Case "IPAddressFax"
                    Return mySendModeString(TreeItem_TextSetting)
                Case "WebDav"
                    Return mySendModeString(TreeItem_PrefixSetting)
                Case Else
                    Return ""
            End Select
            ' Reached only when "None" is passed with an AbbrType that is neither SpeedDial nor
            ' ProgramKey.
            Return ""
        End Function

        ''' <summary>
        ''' Returns the same text as GetTargetModelName for the same input: slot 0 for "Monochrome",
        ''' slot 1 for "Color", and an empty string otherwise.
        ''' </summary>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
                Case Else
                    Return ""
            End Select
        End Function

        Public Function GetTargetModelName(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Maps a send group code to mySendGroupString slots 0 to 2; any unknown code returns an
        ''' empty string.
        ''' </summary>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String
            Select Case strSendGroup
                Case "Scan"
                    Return mySendGroupString(0)
                Case "Fax"
                    Return mySendGroupString(1)
                Case "DoNotCare"
                    Return mySendGroupString(2)
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Builds the destination text shown for an address, chosen by its send mode.
        ''' objAddressInfo must not be Nothing, because SendMode is read at once. The two
        ''' collections are optional and are only used to add a name to abbreviated-dial numbers.
        ''' Modes with no destination text ("UniversalSend", "None", empty, unknown) return an empty
        ''' string.
        ''' </summary>
        Public Function GetAddressPhone(ByVal objAddressInfo As Address.Parameter.CAddressInfo, Optional ByVal objAbbrCollection As Address.CAbbrCollection = Nothing, Optional ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection = Nothing) As String
            Select Case objAddressInfo.SendMode
                Case "Email"
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    ' A box with no ID shows only its name. Otherwise the text is "ID:Name"; for
                    ' example, BoxID "12" and Name "Sales" give "12:Sales".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim objSB As New Text.StringBuilder

                        objSB.Append(objAddressInfo.BoxMode.BoxID)
                        objSB.Append(":")
                        objSB.Append(objAddressInfo.BoxMode.Name)

                        Return objSB.ToString
                    End If
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"
                    ' AbbrNo must be numeric for anything to be shown, but the text is built from
                    ' DispAbbrNo, the display form of the number.
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        Dim objSB As New Text.StringBuilder
                        objSB.Append(objAddressInfo.DispAbbrNo)
                        If objAbbrCollection IsNot Nothing Then
                            With objAbbrCollection
                                For iIndex As Integer = 0 To .Count - 1
                                    ' objSB still holds only the display number here, so this
                                    ' compares each entry with that number. The first match
                                    ' appends ":Name" and stops the loop, so "005" with a matching
                                    ' entry named "Office" gives "005:Office". With no collection
                                    ' or no match, only the number is returned.
                                    If .Item(iIndex).DispAbbrNo = objSB.ToString Then
                                        objSB.Append(":")
                                        objSB.Append(.Item(iIndex).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        Return objSB.ToString
                    Else
                        Return ""
                    End If

                Case "GroupAbbr"
                    ' Same scheme as the "Abbr" case, using the group numbers and the group
                    ' collection. The first entry whose DispGroupAbbrNo matches supplies the name.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        Dim objSB As New Text.StringBuilder
                        objSB.Append(objAddressInfo.DispGroupAbbrNo)
                        If objGroupAbbrCollection IsNot Nothing Then
                            With objGroupAbbrCollection
                                For iIndex As Integer = 0 To .Count - 1
                                    If .Item(iIndex).DispGroupAbbrNo = objSB.ToString Then
                                        objSB.Append(":")
                                        objSB.Append(.Item(iIndex).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        Return objSB.ToString
                    Else
                        Return ""
                    End If

                Case "UniversalSend"
                    Return ""
                Case "Ftp"
                    Return objAddressInfo.FtpServerMode.Address
                Case "None"
                    Return ""
                Case ""
                    Return ""
                Case "SipFax"
                    Return objAddressInfo.SipFaxMode.PhoneNumber
                Case "IPAddressFax"
                    Return objAddressInfo.IPAddressFaxMode.Host
                Case "WebDav"
                    Return objAddressInfo.WebDavMode.Address
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Returns myWellUse when the flag is set and an empty string when it is not, so a cleared
        ''' flag shows as a blank cell.
        ''' </summary>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
            If bolWellUse Then
                Return myWellUse
            Else
                Return ""
            End If
        End Function

        Public Function GetAllEnabledMessage() As String
            Return myAllEnabled
        End Function

        ''' <summary>
        ''' Describes which print and send functions a tracking setting allows. When all three are
        ''' on, the single all-enabled text replaces the list. Otherwise the enabled items are
        ''' joined with ", " in a fixed order. The plain And evaluates all three properties, and if
        ''' none is enabled the result is an empty string.
        ''' </summary>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As CTrackSetting) As String
            Dim objSB As New Text.StringBuilder
            With objTrackSetting
                If .ColorPrint.IsPrint And .BwPrint.IsPrint And .ColorSend.IsSend Then
                    objSB.Append(myAllEnabled)
                Else
                    If objTrackSetting.ColorPrint.IsPrint Then
                        objSB.Append(myColorPrint)
                    End If
                    If objTrackSetting.BwPrint.IsPrint Then
                        ' The separator is added only when something is already in the buffer, so
                        ' the list never starts with ", ". For example, colour print and colour
                        ' send alone give the colour print text followed by ", " and the colour
                        ' send text.
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myBwPrint)
                    End If
                    If objTrackSetting.ColorSend.IsSend Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myColorSend)
                    End If
                End If
            End With
            Return objSB.ToString
        End Function

        ''' <summary>
        ''' User-level version of GetTrackPrintEnabled covering eleven flags. Only when all eleven
        ''' are true does the all-enabled text appear. Otherwise each enabled flag adds its text in
        ''' the order tested below, separated by ", ", and no flags at all gives an empty string.
        ''' AndAlso stops at the first false flag.
        ''' </summary>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As CAuthUserSetting) As String
            Dim objSB As New Text.StringBuilder
            With objAuthUserSetting
                If .ColorPrint.IsPrint AndAlso .BwPrint.IsPrint AndAlso .FunctionLimit.IsEnableCopy AndAlso .FunctionLimit.IsEnableScan AndAlso .FunctionLimit.IsEnableFaxSend AndAlso .FunctionLimit.IsEnableBox AndAlso .FunctionLimit.IsEnablePrint AndAlso .FunctionLimit.IsEnablePrintSend AndAlso .ColorSend.IsSend AndAlso .FunctionLimit.IsEnableScanToUsb AndAlso .FunctionLimit.IsEnableAddressManualInput Then
                    objSB.Append(myAllEnabled)
                Else
                    If .ColorPrint.IsPrint Then
                        objSB.Append(myColorPrint)
                    End If
                    If .BwPrint.IsPrint Then
                        ' Each later item repeats this check so the separator appears only between
                        ' items, never before the first one.
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myBwPrint)
                    End If
                    If .FunctionLimit.IsEnableCopy Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnableCopy)
                    End If
                    If .FunctionLimit.IsEnableScan Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnableScan)
                    End If
                    If .FunctionLimit.IsEnableFaxSend Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnableFaxSend)
                    End If
                    If .FunctionLimit.IsEnableBox Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnableBox)
                    End If
                    If .FunctionLimit.IsEnablePrint Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnablePrint)
                    End If
                    If .FunctionLimit.IsEnablePrintSend Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnablePrintSend)
                    End If
                    If .ColorSend.IsSend Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myColorSend)
                    End If
                    If .FunctionLimit.IsEnableScanToUsb Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnableScanToUSB)
                    End If
                    If .FunctionLimit.IsEnableAddressManualInput Then
                        If objSB.ToString <> "" Then
                            objSB.Append(", ")
                        End If
                        objSB.Append(myEnableAddressManualInput)
                    End If
                End If
            End With
            Return objSB.ToString
        End Function

        ''' <summary>
        ''' Summarises print limits as "label:value" pairs. An active total limit hides the colour
        ''' and mono limits completely. For example, with total off, colour 100 and mono 500, the
        ''' result is the colour label ":100, " followed by the mono label and ":500". With no limit
        ''' on, the result is an empty string.
        ''' </summary>
        Public Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, ByVal objColorPrint As CColorPrint, ByVal objBwPrint As CBwPrint) As String
            Dim objSB As New Text.StringBuilder
            If objTotalPrint.IsLimitOn Then
                objSB.Append(myTotalLimit)
                objSB.Append(":")
                objSB.Append(objTotalPrint.Limit.ToString)
            Else
                If objColorPrint.IsLimitOn Then
                    objSB.Append(myColorLimit)
                    objSB.Append(":")
                    objSB.Append(objColorPrint.Limit.ToString)
                End If
                If objBwPrint.IsLimitOn Then
                    If objSB.ToString <> "" Then
                        objSB.Append(", ")
                    End If
                    objSB.Append(myBwLimit)
                    objSB.Append(":")
                    objSB.Append(objBwPrint.Limit.ToString)
                End If
            End If
            Return objSB.ToString
        End Function

        ''' <summary>
        ''' Formats usage against its limit as "counter / limit". For example, counter "120" with
        ''' limit "500" gives "120 / 500". When the limit is off, the no-limit text replaces the
        ''' limit value.
        ''' </summary>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
            Dim objSB As New Text.StringBuilder
            objSB.Append(strCounter)
            objSB.Append(" / ")
            If blnLimitOn Then
                objSB.Append(strLimit)
            Else
                objSB.Append(myNoLimitSetting)
            End If
            Return objSB.ToString
        End Function

        ''' <summary>
        ''' Returns the limit value unchanged when a limit is set, or the no-limit text when it is
        ''' not.
        ''' </summary>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
            Dim objSB As New Text.StringBuilder
            If blnLimitOn Then
                objSB.Append(strLimit)
            Else
                objSB.Append(myNoLimitSetting)
            End If
            Return objSB.ToString
        End Function

        Public Function GetNoSettingMessage() As String
            Return myNoSetting
        End Function

        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function

        ''' <summary>
        ''' Returns myFunctionEnabled for True and an empty string for False.
        ''' </summary>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
            If blnFunctionEnabled Then
                Return myFunctionEnabled
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Maps a box attribute code to its display text; unknown codes give an empty string.
        ''' </summary>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            Select Case strAttribute
                Case "Public"
                    Return myBoxAttributePublic
                Case "Private"
                    Return myBoxAttributePrivate
                Case "PrivateAndPublic"
                    Return myBoxAttributePrivateAndPublic
                Case "AllAttribute"
                    Return myBoxAttributeAllAttribute
                Case "Group"
                    Return myBoxAttributeGroup
                Case "GroupAndPublic"
                    Return myBoxAttributeGroupAndPublic
                Case "GroupAndPrivate"
                    Return myBoxAttributeGroupAndPrivate
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Maps a box type code to its display text; unknown codes give an empty string.
        ''' </summary>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            Select Case strBoxType
                Case "User"
                    Return myBoxTypeUser
                Case "Relay"
                    Return myBoxTypeRelay
                Case "BulletinBoard"
                    Return myBoxTypeBulletinBoard
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' This and the read-only properties that follow expose the stored message texts unchanged,
        ''' so callers can read labels without knowing the field names.
        ''' </summary>
        Public ReadOnly Property MsgFuncON() As String
            Get
                Return myFunctionOn
            End Get
        End Property

        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property

        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property

        Public ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return myFunctionNoSetting
            End Get
        End Property

        Public ReadOnly Property MsgFuncSetting() As String
            Get
                Return myFunctionSetting
            End Get
        End Property

        Public ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property

        Public ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property

        Public ReadOnly Property OnMessage() As String
            Get
                Return myOnMessage
            End Get
        End Property

        Public ReadOnly Property OffMessage() As String
            Get
                Return myOffMessage
            End Get
        End Property

        Public ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return myConnectEnabled
            End Get
        End Property

        Public ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return myConnectDisabled
            End Get
        End Property

        Public ReadOnly Property ManageOnMessage() As String
            Get
                Return myManageOn
            End Get
        End Property

        Public ReadOnly Property ManageOffMessage() As String
            Get
                Return myManageOff
            End Get
        End Property

        Public ReadOnly Property DoUseMessage() As String
            Get
                Return myDoUseMessage
            End Get
        End Property

        Public ReadOnly Property DoNotUseMessage() As String
            Get
                Return myDoNotUseMessage
            End Get
        End Property

        Public ReadOnly Property PasswordEnableMessage() As String
            Get
                Return myEnablePassword
            End Get
        End Property

        Public ReadOnly Property PasswordDisableMessage() As String
            Get
                Return myDisablePassword
            End Get
        End Property

        Public ReadOnly Property Disapproval() As String
            Get
                Return myDisapproval
            End Get
        End Property

        Public ReadOnly Property Permission() As String
            Get
                Return myPermission
            End Get
        End Property

        Public ReadOnly Property EncodeMessage() As String
            Get
                Return myEncodeMessage
            End Get
        End Property

        Public ReadOnly Property NotEncodeMessage() As String
            Get
                Return myNotEncodeMessage
            End Get
        End Property

        ''' <summary>
        ''' Sets the widths of the ListView's columns from the column definitions. Hidden
        ''' definitions are skipped, so the nth visible definition sizes ListView column n. A
        ''' visible definition with a negative width marks the column that takes up the remaining
        ''' space. The number of visible definitions must not be larger than the ListView's column
        ''' count, or the width array is indexed past its end.
        ''' </summary>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListColumnCollection, ByVal lstListView As ListView)

            Dim iWidth As Integer
            Dim iMaxSize As Double

            iWidth = 0
            ' The space to share out is the control width minus 22.
            iMaxSize = lstListView.Size.Width - 22

            Dim iAutoSizeColumn As Integer = -1
            With lstListView
                If .Columns.Count > 0 Then
                    ' There is one slot per ListView column. Slots that no visible definition
                    ' fills keep width 0, and the loop at the end applies that width too.
                    Dim iColumnWidth(.Columns.Count - 1) As Integer
                    Dim iPos As Integer = 0
                    For i As Integer = 0 To objListColumnCollection.Count - 1
                        With objListColumnCollection(i)
                            If .ColumnVisible = True Then
                                If .ColumnWidth < 0 Then
                                    ' If several visible definitions have a negative width, the
                                    ' last one becomes the fill column, and the earlier ones keep
                                    ' width 0.
                                    iAutoSizeColumn = iPos
                                Else
                                    iColumnWidth(iPos) = .ColumnWidth
                                    iWidth += .ColumnWidth
                                End If
                                iPos += 1
                            End If
                        End With
                    Next

                    If iAutoSizeColumn <> -1 Then
                        ' The fill column gets whatever the fixed columns leave, with a minimum of
                        ' 70. For example, a width of 522 gives 500 to share; fixed widths
                        ' totalling 350 leave 150. Fixed widths totalling 450 would leave 50,
                        ' which is raised to 70.
                        iColumnWidth(iAutoSizeColumn) = CInt(iMaxSize) - iWidth
                        If iColumnWidth(iAutoSizeColumn) <= 70 Then
                            iColumnWidth(iAutoSizeColumn) = 70
                        End If
                    End If

                    For i As Integer = 0 To UBound(iColumnWidth)
                        .Columns(i).Width = iColumnWidth(i)
                    Next

                End If
            End With
        End Sub
        ''' <summary>
        ''' Public entry point to GetColumn.
        ''' </summary>
        Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
            Return GetColumn(iPos, objListColumnCollection)
        End Function

        ''' <summary>
        ''' Returns the collection index of the first visible definition whose ItemNo equals iPos,
        ''' or -1 if there is none. The index counts hidden definitions too, so it is a position in
        ''' the collection, not in the ListView. Assigning -1 to the function name makes -1 the
        ''' result when the loop ends without a match.
        ''' </summary>
        Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
            GetColumn = -1
            Dim iColumnCounter As Integer
            For iColumnCounter = 0 To objListColumnCollection.Count - 1
                If objListColumnCollection(iColumnCounter).ColumnVisible = True Then
                    If objListColumnCollection(iColumnCounter).ItemNo = iPos Then
                        Return iColumnCounter
                    End If
                End If
            Next
        End Function

        ''' <summary>
        ''' Resets the per-node error and edited flags before the trees are rebuilt, so stale state
        ''' from an earlier load is not carried over. Both arrays are walked up to the upper bound
        ''' of myIsErrorNode, so myIsEditedNode must be at least as long.
        ''' </summary>
        Private Sub ClearUpdateCounter()

            For i As Integer = 0 To UBound(myIsErrorNode)
                myIsErrorNode(i) = False
                myIsEditedNode(i) = False
            Next

        End Sub

        ''' <summary>
        ''' Full refresh after the device data changes. The order matters: flags are cleared first,
        ''' then the auth and address trees are rebuilt, then the open views are redrawn, and the
        ''' write button state is worked out last from the results. The two optional flags also
        ''' reload the tracking and user list views if those views exist.
        ''' </summary>
        Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False)

            Dim enmAdminResult As Device.Common.CEnumDefine.EEditFlag

            ClearUpdateCounter()
            UpdateAuthTree(objDevice)
            UpdateAddressTree(objDevice)

            ' Views are created only when opened, so each one is checked for Nothing before it is
            ' cast and refreshed.
            If myAbstractMfpView(TreeItem_AddressInfo) IsNot Nothing Then
                DirectCast(myAbstractMfpView(TreeItem_AddressInfo), MdiChild.AddressSetting.MfpAddressInfo).DispData()
            End If

            If blnUpdateTrackList Then
                If myAbstractMfpView(TreeItem_TrackSetting) IsNot Nothing Then
                    DirectCast(myAbstractMfpView(TreeItem_TrackSetting), MdiChild.AuthSetting.MfpTrackSetting).DispListView()
                End If
            End If
            If blnUpdateUserList Then
                If myAbstractMfpView(TreeItem_UserSetting) IsNot Nothing Then
                    DirectCast(myAbstractMfpView(TreeItem_UserSetting), MdiChild.AuthSetting.MfpUserSetting).DispListView()
                End If
            End If

            ' The admin tree is rebuilt only when the load configuration says admin settings are
            ' loaded. Otherwise the admin result is forced to NotRegistered, and that value is
            ' then passed to the edited and error checks below.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.EnumAdminSetting).DoLoad = True Then
                UpdateAdminTree(enmAdminResult, objDevice)
            Else
                enmAdminResult = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            myFDeviceView.SetMenuEnabled()

            ' Both admin flags are stored in fields. Any error in auth, address or admin disables
            ' writing, even if something was edited. Writing is enabled only when there is no
            ' error and at least one area is edited.
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminResult)
            myAdminSettingOnError = IsAdminSettingError(enmAdminResult)
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            ElseIf (IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited) Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If

        End Sub

        ''' <summary>
        ''' Admin-only form of UpdateTree: it clears the node flags and rebuilds only the admin
        ''' tree. It leaves out the auth and address rebuilds and the view refreshes, but it sets
        ''' the write button state with the same three-area check.
        ''' </summary>
        Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)

            Dim enmAdminResult As Device.Common.CEnumDefine.EEditFlag

            ClearUpdateCounter()

            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.EnumAdminSetting).DoLoad = True Then
                UpdateAdminTree(enmAdminResult, objDevice)
            Else
                enmAdminResult = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            myFDeviceView.SetMenuEnabled()

            myAdminSettingEdited = IsAdminSettingEdited(enmAdminResult)
            myAdminSettingOnError = IsAdminSettingError(enmAdminResult)
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            ElseIf (IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited) Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If

        End Sub

#End Region

    End Class

End Namespace
