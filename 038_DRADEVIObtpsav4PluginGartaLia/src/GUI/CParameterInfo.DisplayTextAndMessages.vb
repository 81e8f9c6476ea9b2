' Turns device setting values (plain strings, flags and small data objects) into the localized
' display texts held in the class's my* fields, so views can show them. Unknown inputs come back
' as an empty string rather than raising an error. The Get...Name methods map one code to one
' text. The Get...Enabled and limit methods build summaries with a StringBuilder, writing ", "
' only once some text is already present. The read-only properties hand out single messages
' directly, and the list-view helpers count only visible entries of a column collection, in
' collection order, when mapping them to ListView columns.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address

Namespace GUI

    Partial Public Class CParameterInfo
        ' *********************************************************************************
        ' 機能: メッセージID定数
        ' 
        ' 機能説明	:
        '
        ' 備考	:
        ' *********************************************************************************



        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As DataObjectV42.Device.Common.CEnumDefine.SendGroupType) As String
            ' Only "Left" and "Top" have binding labels here; any other code, including "Right",
            ' "Bottom" or Nothing, falls to the empty string.
            Select Case strBindDirection
                Case "Left"
                    Return myBindDirectionNameLeft
                Case "Top"
                    Return myBindDirectionNameTop
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' All four edges have an orientation label, each read from its own myDirectionName field;
        ''' anything else gives an empty string.
        ''' </summary>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String
            Select Case strBindDirection
                Case "Top"
                    Return myDirectionNameTop
                Case "Bottom"
                    Return myDirectionNameBottom
                Case "Left"
                    Return myDirectionNameLeft
                Case "Right"
                    Return myDirectionNameRight
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Maps the three page format codes to their labels; an unrecognized or empty code gives an
        ''' empty string.
        ''' </summary>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String
            Select Case strPageFormat
                Case "PerPage"
                    Return myPerPage
                Case "AllPage"
                    Return myAllPage
                Case "SeparationPage"
                    Return mySeparationPage
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Cover duplex takes precedence over plain duplex: with both flags True the cover-duplex
        ''' text is returned, and the one-sided text is used only when both are False.
        ''' </summary>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
            If blnCoverDuplex = True Then
                Return myCoverDuplex
            ElseIf blnDuplex = True Then
                Return myBothSide
            Else
                Return myOneSide
            End If
        End Function

        ''' <summary>
        ''' The attachment option arrives as a number: 0 gives the attach-all text, 1 the
        ''' per-original text, and any other value, including negatives, an empty string.
        ''' </summary>
        Public Function GetAttachmentOption(ByVal nType As Integer) As String
            Select Case nType
                Case 0 ' - 添付
                    Return myAttachAll
                Case 1 ' - 原稿単位で添付
                    Return myAttachOnebyOne
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Only "None" and "MixedOrigin" are recognized; other special origin codes give an empty
        ''' string.
        ''' </summary>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
            Select Case strSpecialOrigin
                Case "None"
                    Return mySpecialOriginNone
                Case "MixedOrigin"
                    Return mySpecialOriginMixed
                Case Else
                    Return ""
            End Select
        End Function

        '読み仮名検索（言語ID1）用のキーを取得する
        Public Function GetSearchKey(ByVal strSearchKey As String) As String
            ' Each reading-key token selects a fixed slot in mySearchKey, so the array's order
            ' must match these cases: "Aa" is slot 0, "Ascii" slot 9, "Abc" slot 10, "Wxyz" slot
            ' 17, "Other" slot 18, and the NO_SETTING constant slot 20, which means the array
            ' needs at least 21 entries before that key is asked for.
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
                    Return mySearchKey(10)
                Case "Def"
                    Return mySearchKey(11)
                Case "Ghi"
                    Return mySearchKey(12)
                Case "Jkl"
                    Return mySearchKey(13)
                Case "Mno"
                    Return mySearchKey(14)
                Case "Pqrs"
                    Return mySearchKey(15)
                Case "Tuv"
                    Return mySearchKey(16)
                Case "Wxyz"
                    Return mySearchKey(17)
                Case "Other"
                    Return mySearchKey(18)
                Case "Other"
                    Return mySearchKey(19)
                Case NO_SETTING
                    Return mySearchKey(20)
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Speed-dial wrapper that passes True for the entry flag; GetSendModeName reads that flag
        ''' only for program keys, so a speed dial always gets the same "None" text.
        ''' </summary>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            Return (Me.GetSendModeName(strSendMode, CParameterInfo.AbbrType.SpeedDial, True))
        End Function
        ''' <summary>
        ''' Program-key wrapper; blnEntry decides which of the two "None" labels is shown.
        ''' </summary>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            Return (Me.GetSendModeName(strSendMode, CParameterInfo.AbbrType.ProgramKey, blnEntry))
        End Function
        ''' <summary>
        ''' Reads the label for a send mode from mySendModeString. For "None" the result depends on
        ''' the abbreviation kind: a speed dial uses the slot indexed by TreeItem_ProgramKeySetting,
        ''' a program key uses slot 0 when blnEntry is True and that same TreeItem slot otherwise,
        ''' and any other kind leaves the Select. Modes "Email" through "Ftp" use literal slots 1 to
        ''' 9, while the last three modes are indexed by TreeItem_* constants, so changing those
        ''' constants moves these labels too.
        ''' </summary>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String
            Select Case strSendMode
                Case "None"
                    Select Case enmAbbrType
                        Case CParameterInfo.AbbrType.SpeedDial
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                        Case CParameterInfo.AbbrType.ProgramKey
                            If blnEntry = True Then
                                Return mySendModeString(0)
                            Else
                                Return mySendModeString(TreeItem_ProgramKeySetting)
                            End If
                        Case Else
                            ' なし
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
            ' Reached only for "None" combined with an abbreviation kind not handled above.
            Return ""
        End Function
        ''' <summary>
        ''' Gives exactly what GetTargetModelName gives for the same input: "Monochrome" maps to
        ''' slot 0 of myTargetModelString and "Color" to slot 1.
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
        ''' Scan, fax and "DoNotCare" groups map to slots 0, 1 and 2 of mySendGroupString; other
        ''' codes give "".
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
        ''' Returns the one field that identifies the destination for the address's send mode, such
        ''' as the mail info, host, phone number or server address. Box and abbreviation modes build
        ''' composite text. Modes with no such detail ("None", "UniversalSend", an empty mode or an
        ''' unknown one) give "". objAddressInfo must not be Nothing because SendMode is read first;
        ''' the two collections are optional and are used only to look up names.
        ''' </summary>
        Public Function GetAddressPhone(ByVal objAddressInfo As CAddressInfo,
                                       Optional ByVal objAbbrCollection As CAbbrCollection = Nothing,
                                        Optional ByVal objGroupAbbrCollection As CGroupAbbrCollection = Nothing) As String

            Select Case objAddressInfo.SendMode
                Case "Email"
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    ' With an empty box ID only the name is shown; otherwise the text is
                    ' "ID:Name", so ID "05" with name "Sales" gives "05:Sales".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        Return objAddressInfo.BoxMode.Name
                    End If

                    Dim strBuilder As New StringBuilder()
                    strBuilder.Append(objAddressInfo.BoxMode.BoxID)
                    strBuilder.Append(":")
                    strBuilder.Append(objAddressInfo.BoxMode.Name)
                    Return strBuilder.ToString
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"
                    ' A non-numeric AbbrNo, such as an empty one, gives "". Otherwise the display
                    ' number is written first. When a collection is passed, the first entry whose
                    ' DispAbbrNo equals that number appends ":" and its name, so "012" with entry
                    ' "Office" gives "012:Office". Without a collection or a match, only the
                    ' number is returned.
                    If IsNumeric(objAddressInfo.AbbrNo) = True Then
                        Dim strAbbrInfo As New StringBuilder
                        strAbbrInfo.Append(objAddressInfo.DispAbbrNo)
                        If objAbbrCollection IsNot Nothing Then
                            With objAbbrCollection
                                For cntAbbr As Integer = 0 To .Count - 1
                                    ' The builder still holds only the display number when this
                                    ' comparison runs, because the loop exits right after the
                                    ' first append.
                                    If .Item(cntAbbr).DispAbbrNo = strAbbrInfo.ToString Then
                                        strAbbrInfo.Append(":")
                                        strAbbrInfo.Append(.Item(cntAbbr).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        Return strAbbrInfo.ToString
                    Else
                        Return ""
                    End If
                Case "GroupAbbr"
                    ' Same lookup as the "Abbr" branch, but keyed on the group number and searched
                    ' in the group abbreviation collection.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) = True Then
                        Dim strAbbrInfo As New StringBuilder
                        strAbbrInfo.Append(objAddressInfo.DispGroupAbbrNo)
                        If objGroupAbbrCollection IsNot Nothing Then
                            With objGroupAbbrCollection
                                For cntAbbr As Integer = 0 To .Count - 1
                                    If .Item(cntAbbr).DispGroupAbbrNo = strAbbrInfo.ToString Then
                                        strAbbrInfo.Append(":")
                                        strAbbrInfo.Append(.Item(cntAbbr).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        Return strAbbrInfo.ToString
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
        ''' Only a True flag produces the frequently-used text; False leaves the column empty.
        ''' </summary>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
            If bolWellUse = True Then
                Return myWellUse
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Returns the same all-enabled text that the two permission summaries below use when every
        ''' permission is granted.
        ''' </summary>
        Public Function GetAllEnabledMessage() As String
            Return myAllEnabled
        End Function

        ''' <summary>
        ''' When all three print and send permissions are True, they collapse to the single
        ''' all-enabled text. Otherwise each granted permission is listed in the fixed order color
        ''' print, monochrome print, color send. With only monochrome print and color send granted,
        ''' the result is those two labels joined by ", ", and with none granted it is "". The
        ''' condition uses And, so every flag is read even after one is False.
        ''' </summary>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As CTrackSetting) As String
            Dim strBuilder As New StringBuilder

            With objTrackSetting
                If _
                		.ColorPrint.IsPrint = True And _
                        .BwPrint.IsPrint = True And _
                        .ColorSend.IsSend = True Then

                    strBuilder.Append(myAllEnabled)

                Else
                    If .ColorPrint.IsPrint = True Then
                        strBuilder.Append(myColorPrint)
                    End If
                    If .BwPrint.IsPrint = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If

                        strBuilder.Append(myBwPrint)
                    End If
                    If .ColorSend.IsSend = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myColorSend)
                    End If

                End If

            End With
            Return (strBuilder.ToString)
        End Function

        ''' <summary>
        ''' Follows the pattern of GetTrackPrintEnabled over eleven permissions. The all-enabled
        ''' text appears only when every one of them is True; otherwise the granted ones are listed
        ''' in the order tested below, separated by ", ", and none granted gives "".
        ''' </summary>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As CAuthUserSetting) As String
            Dim strBuilder As New StringBuilder

            With objAuthUserSetting
                If _
                		.ColorPrint.IsPrint = True AndAlso _
                        .BwPrint.IsPrint = True AndAlso _
                        .FunctionLimit.IsEnableCopy = True AndAlso _
                        .FunctionLimit.IsEnableScan = True AndAlso _
                        .FunctionLimit.IsEnableFaxSend = True AndAlso _
                        .FunctionLimit.IsEnableBox = True AndAlso _
                        .FunctionLimit.IsEnablePrint = True AndAlso _
                        .FunctionLimit.IsEnablePrintSend = True AndAlso _
                        .ColorSend.IsSend = True AndAlso _
                        .FunctionLimit.IsEnableScanToUsb = True AndAlso _
                        .FunctionLimit.IsEnableAddressManualInput = True Then

                    strBuilder.Append(myAllEnabled)

                Else
                    If .ColorPrint.IsPrint = True Then
                        strBuilder.Append(myColorPrint)
                    End If
                    If .BwPrint.IsPrint = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If

                        strBuilder.Append(myBwPrint)
                    End If
                    If .FunctionLimit.IsEnableCopy = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnableCopy)
                    End If
                    If .FunctionLimit.IsEnableScan = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnableScan)
                    End If
                    If .FunctionLimit.IsEnableFaxSend = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnableFaxSend)
                    End If
                    If .FunctionLimit.IsEnableBox = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnableBox)
                    End If
                    If .FunctionLimit.IsEnablePrint = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnablePrint)
                    End If
                    If .FunctionLimit.IsEnablePrintSend = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnablePrintSend)
                    End If
                    If .ColorSend.IsSend = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myColorSend)
                    End If
                    If .FunctionLimit.IsEnableScanToUsb = True Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnableScanToUSB)
                    End If
                    ' This entry reads the string setting rather than the
                    ' IsEnableAddressManualInput flag used in the all-enabled test: any value
                    ' other than "Off" adds the label, and "FaxOnly" also appends the fax-only
                    ' text in parentheses, as in "label(fax only text)".
                    If .FunctionLimit.EnableAddressManualInput <> "Off" Then
                        If strBuilder.ToString <> "" Then
                            strBuilder.Append(", ")
                        End If
                        strBuilder.Append(myEnableAddressManualInput)
                        If .FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                            strBuilder.Append("(" & myFunctionFaxOnly & ")")
                        End If
                    End If

                End If


            End With
            Return (strBuilder.ToString)
        End Function

        ''' <summary>
        ''' A total limit overrides the per-color limits: when it is on, only "total label:limit" is
        ''' written, for example with a limit of 1000. Otherwise, each of the color and monochrome
        ''' limits that is on is written as "label:limit", the two joined by ", ". With no limit on,
        ''' the result is "".
        ''' </summary>
        Public Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, ByVal objColorPrint As CColorPrint, ByVal objBwPrint As CBwPrint) As String
            Dim strBuilder As New StringBuilder

            If objTotalPrint.IsLimitOn = True Then
                strBuilder.Append(myTotalLimit)
                strBuilder.Append(":")
                strBuilder.Append(objTotalPrint.Limit.ToString)
            Else
                If objColorPrint.IsLimitOn = True Then
                    strBuilder.Append(myColorLimit)
                    strBuilder.Append(":")
                    strBuilder.Append(objColorPrint.Limit.ToString)
                End If
                If objBwPrint.IsLimitOn = True Then
                    If strBuilder.ToString <> "" Then
                        strBuilder.Append(", ")
                    End If
                    strBuilder.Append(myBwLimit)
                    strBuilder.Append(":")
                    strBuilder.Append(objBwPrint.Limit.ToString)
                End If
            End If

            Return strBuilder.ToString
        End Function

        ''' <summary>
        ''' Formats usage against its ceiling as "counter / limit", so 120 against 500 gives "120 /
        ''' 500". When the limit is off, the no-limit text takes the place of strLimit after the
        ''' slash.
        ''' </summary>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
            Dim strBuilder As New StringBuilder

            strBuilder.Append(strCounter)
            strBuilder.Append(" / ")
            If blnLimitOn = True Then
                strBuilder.Append(strLimit)
            Else
                strBuilder.Append(myNoLimitSetting)
            End If

            Return strBuilder.ToString
        End Function

        ''' <summary>
        ''' Works like GetCounterLimit without the counter part: the limit text when the limit is
        ''' on, else the no-limit text.
        ''' </summary>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
            Dim strBuilder As New StringBuilder

            If blnLimitOn = True Then
                strBuilder.Append(strLimit)
            Else
                strBuilder.Append(myNoLimitSetting)
            End If

            Return strBuilder.ToString
        End Function

        ''' <summary>
        ''' Returns the shared not-set message, for cells whose value has no setting.
        ''' </summary>
        Public Function GetNoSettingMessage() As String
            Return myNoSetting
        End Function
        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function
        ''' <summary>
        ''' Gives the enabled text for True and an empty string for False.
        ''' </summary>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
            If blnFunctionEnabled = True Then
                Return myFunctionEnabled
            End If
            Return ""
        End Function
        ''' <summary>
        ''' Only "On" and "FaxOnly" produce text; "Off" and any other value give "".
        ''' </summary>
        Public Function GetAddressManualInputFunctionEnabled(ByVal strAddressManualInputFunctionEnabled As String) As String
            Select Case strAddressManualInputFunctionEnabled
                Case "On"
                    Return myFunctionEnabled
                Case "FaxOnly"
                    Return myFunctionFaxOnly
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Seven attribute codes are recognized, each mapped to its own myBoxAttribute field; other
        ''' codes give "".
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
        ''' User, relay and bulletin board box types have labels; any other type gives "".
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

#Region "プロパティ"
        ''' <summary>
        ''' Each property in this region returns one message field unchanged, so its text depends
        ''' only on how that field was loaded elsewhere in the class.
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

        ''' <summary>
        ''' Because this is the class's Default property, indexing a CParameterInfo directly, as in
        ''' obj("key"), reads it and returns the stop message.
        ''' </summary>
        Default Public ReadOnly Property AccountStop(ByVal _Check As String) As String
            Get
                Return myStop
            End Get
        End Property

        Public ReadOnly Property AccountNonStop(ByVal _Check As String) As String
            Get
                Return myNonStop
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
#End Region

        ''' <summary>
        ''' 一覧のサイズ変更時 カラムの大きさ(フイタ?)
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstListView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstListView As ListView)
            ' Resizes ListView columns from the column collection. Visible entries are packed into
            ' consecutive positions, fixed widths are copied, and the entry with a negative width
            ' fills what is left of the control width minus 22. For example, a width of 522 leaves
            ' 500; fixed columns of 100 and 150 leave 250 for the fill column. If the fixed
            ' columns sum to 450, the fill column gets 50 and is raised to the 70 minimum.
            Dim i As Integer
            Dim lngW As Double
            Dim SumWith As Integer = 0

            ' -1 means no fill column. If several visible entries have a negative width, the last
            ' one becomes the fill column and the earlier ones keep width 0.
            Dim wCno As Integer = -1
            Dim iColumnw() As Integer
            Dim ObjCol As MainControl.CListView.CListColumn

            lngW = lstListView.Size.Width - 22
            SumWith = 0
            wCno = -1

            With lstListView
                If .Columns.Count > 0 Then
                    ' The array is sized by the ListView's column count, not by the collection, so
                    ' a position that no visible entry fills keeps width 0 and is applied as 0.
                    ReDim iColumnw(.Columns.Count - 1)
                    Dim NewPos As Integer = 0
                    For i = 0 To objListColumnCollection.Count - 1
                        ObjCol = objListColumnCollection(i)
                        If ObjCol.ColumnVisible Then
                            If ObjCol.ColumnWidth < 0 Then
                                wCno = NewPos
                            Else
                                iColumnw(NewPos) = ObjCol.ColumnWidth
                                SumWith += ObjCol.ColumnWidth
                            End If
                            NewPos += 1
                        End If
                    Next

                    If wCno <> -1 Then
                        iColumnw(wCno) = CInt(lngW) - SumWith
                        If iColumnw(wCno) <= 70 Then
                            iColumnw(wCno) = 70
                        End If
                    End If

                    For i = 0 To UBound(iColumnw)
                        .Columns.Item(i).Width = iColumnw(i)
                    Next
                    iColumnw = Nothing
                End If
            End With
        End Sub

        ''' <summary>
        ''' Public entry point that forwards straight to GetColumn with the same arguments.
        ''' </summary>
        Public Function GetFindColumn(ByVal iPos As Integer, _
             ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            Return (GetColumn(iPos, objListColumnCollection))
        End Function

        ' *********************************************************************************
        '	Function: GetColumn
        '
        ' 		機能: カラムインデクスよりメソッドコールパラメータのコールインデクスを取得
        ' 
        ' 	機能説明:
        ' 	パラメータ:
        '		 iPos - In - ListViewItemのインデクス
        ' 	Return値: 該当するコールインデクス 該当なしは -1
        '
        ' 		備考:
        ' *********************************************************************************
        Private Function GetColumn(ByVal iPos As Integer, _
             ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            ' Walks the collection, counting only visible entries; the first visible entry whose
            ' ItemNo equals iPos yields its visible position. For example, with ItemNo 0 visible,
            ' 1 hidden and 2 visible, an iPos of 2 returns 1. Hidden entries never match, so a
            ' hidden or absent item gives -1.
            Dim i As Integer
            Dim RC As Integer = -1
            Dim intVisible As Integer = 0

            With objListColumnCollection
                For i = 0 To .Count - 1
                    If .Item(i).ColumnVisible = True Then
                        If .Item(i).ItemNo = iPos Then
                            RC = intVisible
                            Exit For
                        End If
                        intVisible += 1
                    End If
                Next
            End With

            Return RC
        End Function

        ''' <summary>
        ''' Clears both per-node flags, error and edited, for every index of myIsErrorNode.
        ''' myIsEditedNode must have at least as many entries, or the loop raises an
        ''' IndexOutOfRangeException.
        ''' </summary>
        Private Sub ClearUpdateCounter()
            For i As Integer = 0 To UBound(myIsErrorNode)
                myIsErrorNode(i) = False
                myIsEditedNode(i) = False
            Next i
        End Sub
    End Class
End Namespace
