' Turns device setting values (enum edit flags, string codes, booleans, integers and parameter
' objects) into the display texts kept in this class's my* text fields and arrays, so grids and
' summaries can show them. Each method is a stand-alone lookup that only reads those fields and
' never writes them, so the results depend on the fields and arrays holding texts before any call.
' Most unknown codes give an empty string, while the function-enabled helpers give "-" instead.
' The address, limit and enable-summary methods compose texts with StringBuilder from several
' fields of the objects passed in, so those objects and the sub-objects they read must not be
' Nothing.
Imports System.Text

Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Get editing flag message
        ''' </summary>
        Public Function GetStatusMessage(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag) As String

            ' NotRegistered maps to empty text rather than an entry of myEditModeString. Flags not
            ' listed here also give empty text.
            Select Case objEditFlag
                ' The array slots used are 0, 1, 2, 4, 5 and 6, so slot 3 of myEditModeString is
                ' never returned here. The array needs at least seven entries, or Registered and
                ' both error flags throw IndexOutOfRangeException.
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return myEditModeString(0)
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return myEditModeString(1)
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return myEditModeString(2)
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return String.Empty
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return myEditModeString(4)
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return myEditModeString(5)
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return myEditModeString(6)
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get name of Type of Book To Copy function
        ''' </summary>
        Public Function GetBookCopyTypeName(ByVal strType As String) As String

            ' The code is compared with the literal names below. A Nothing argument matches none
            ' of them, because none is an empty string, so it falls to Case Else and gives "".
            Select Case strType
                Case "Book"
                    Return myBookCopyTypeNameBook
                Case "Divide"
                    Return myBookCopyTypeNameDivide
                Case "FrontCover"
                    Return myBookCopyTypeNameFront
                Case "FrontRearCover"
                    Return myBookCopyTypeNameFrontRear
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get name of Bind Direction function
        ''' </summary>
        ''' <remarks>Book To Copy function</remarks>
        Public Function GetBookCopyBindName(ByVal strBind As String) As String

            ' This accepts the same two bind codes as GetPageCopyBindName but returns the
            ' book-copy texts, so the two functions cannot be swapped even for the same input.
            Select Case strBind
                Case "RightBind"
                    Return myBookCopyBindNameRight
                Case "LeftBind"
                    Return myBookCopyBindNameLeft
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get name of Bind Direction function
        ''' </summary>
        ''' <remarks>Set by Page Copy function</remarks>
        Public Function GetPageCopyBindName(ByVal strBind As String) As String

            ' This is the page-copy counterpart of GetBookCopyBindName, with its own
            ' myPageCopyBindName* fields; any code other than "LeftBind" or "RightBind" gives "".
            Select Case strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get name of Bind Direction function
        ''' </summary>
        ''' <remarks>Set by Page Copy function</remarks>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendGroupType) As String

            ' Only "Left" and "Top" have names here, so "Right" and "Bottom" give empty text,
            ' unlike GetOrientationName, which covers all four sides with its own myDirectionName*
            ' fields.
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
        ''' Get name of Bind Direction function
        ''' </summary>
        ''' <remarks>Set by Page Copy function</remarks>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String

            ' All four sides are mapped. The field set differs from GetBindDirectionName, so "Top"
            ' may read differently in the two functions.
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
        ''' Get name of Page Format Setting
        ''' </summary>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String

            ' The three page-format codes each map to one text field; any other code, including an
            ' empty one, gives "".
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
        ''' Get name of duplex setting
        ''' </summary>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String

            ' The cover-duplex flag wins over the duplex flag. For example, (blnDuplex False,
            ' blnCoverDuplex True) gives myCoverDuplex, and only when it is False does blnDuplex
            ' choose between both-side and one-side, so a value always comes back.
            If (blnCoverDuplex = True) Then
                ' Cover Duplex
                Return myCoverDuplex
            Else
                If (blnDuplex = True) Then
                    ' Both Side
                    Return myBothSide
                Else
                    ' One Side
                    Return myOneSide
                End If
            End If

        End Function

        ''' <summary>
        ''' Get attachment setting
        ''' </summary>
        Public Function GetAttachmentOption(ByVal nType As Integer) As String

            ' Only 0 and 1 are known attachment types. For example, 2 or -1 gives "" rather than
            ' raising an error.
            Select Case nType
                Case 0
                    Return myAttachAll
                Case 1
                    Return myAttachOnebyOne
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get name of Special Original
        ''' </summary>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String

            ' "None" and "MixedOrigin" are the only codes with a name; anything else gives "".
            Select Case strSpecialOrigin
                Case "None"
                    Return mySpecialOriginNone
                Case "MixedOrigin"
                    Return mySpecialOriginMixed
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get key search's literal
        ''' </summary>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String

            ' The ten kana-row keys use fixed slots 0 to 9 of mySearchKey. The alphabet-group keys
            ' and NO_SETTING index the array by the TreeItem_* constants, so the slot each returns
            ' depends on those constants' values, and the array must be long enough for the
            ' largest of them.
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
                    Return mySearchKey(TreeItem_FaxMultiLine2)
                Case NO_SETTING
                    Return mySearchKey(TreeItem_SecurityRoot)
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get name of address mode (only use speed dial)
        ''' </summary>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String

            ' Speed dial always passes True for the entry flag. GetSendModeName only reads that
            ' flag for ProgramKey, so a speed-dial "None" always gets the
            ' TreeItem_ProgramKeySetting text.
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)

        End Function

        ''' <summary>
        ''' Get name of address mode (only use program key)
        ''' </summary>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String,
                                                  ByVal blnEntry As Boolean) As String

            ' This forwards the caller's entry flag, which decides the "None" text for program
            ' keys.
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)

        End Function

        ''' <summary>
        ''' Get name of address mode
        ''' </summary>
        Public Function GetSendModeName(ByVal strSendMode As String,
                                        ByVal enmAbbrType As CParameterInfo.AbbrType,
                                        ByVal blnEntry As Boolean) As String

            ' Each mode code picks one slot of mySendModeString. The first ten slots are fixed
            ' indices, and the newer modes use TreeItem_* constants as indices.
            Select Case strSendMode
                Case "None"
                    ' "None" depends on the abbreviation type. If enmAbbrType is neither SpeedDial
                    ' nor ProgramKey, this inner Select returns nothing, and control goes on to
                    ' the final Return "".
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                        Case AbbrType.ProgramKey
                            ' A program key being entered shows slot 0. Otherwise, it shows the
                            ' same text as a speed dial.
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
            End Select

            ' This is reached for unknown mode codes and for "None" with an abbreviation type the
            ' inner Select does not handle.
            Return ""

        End Function

        ''' <summary>
        ''' Get name of model type (only use Group)
        ''' </summary>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String

            ' This gives the same results as GetTargetModelName: "Monochrome" maps to slot 0 and
            ' "Color" to slot 1 of myTargetModelString.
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
        ''' Get name of model type
        ''' </summary>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String

            ' The two known device types use the first two slots of myTargetModelString; any other
            ' type, including Nothing, gives "".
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
        ''' Get name of send group type
        ''' </summary>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String

            ' The three send-group codes map to slots 0 to 2 of mySendGroupString, in the order
            ' Scan, Fax, DoNotCare.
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
        ''' Get address phone name
        ''' </summary>
        Public Function GetAddressPhone(ByVal objAddressInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CAddressInfo,
                                        Optional ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection = Nothing,
                                        Optional ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection = Nothing) As String

            ' The send mode picks which mode sub-object supplies the text, and only that
            ' sub-object is read. objAddressInfo, and the sub-object for its mode, must not be
            ' Nothing, or a NullReferenceException follows. A Nothing SendMode compares equal to
            ' "" in Visual Basic, so it lands on Case "".
            Select Case objAddressInfo.SendMode
                Case "Email"
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    ' A box with no ID shows just its name; a Nothing BoxID also counts as ""
                    ' here. Otherwise the text is "ID:Name". For example, BoxID "12" and Name
                    ' "Sales" give "12:Sales".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim strBoxName As New StringBuilder
                        strBoxName.Append(objAddressInfo.BoxMode.BoxID)
                        strBoxName.Append(":")
                        strBoxName.Append(objAddressInfo.BoxMode.Name)
                        Return strBoxName.ToString
                    End If
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"
                    ' AbbrNo only gates the branch: a non-numeric number gives "". The text itself
                    ' starts from DispAbbrNo.
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        Dim strDispAbbrNo As New StringBuilder
                        strDispAbbrNo.Append(objAddressInfo.DispAbbrNo)
                        If objAbbrCollection IsNot Nothing Then
                            With objAbbrCollection
                                ' A linear search takes the first entry whose DispAbbrNo equals
                                ' the display number and appends ":" plus its name. Exit For stops
                                ' at that first match. For example, "0005" with a matching entry
                                ' named "Office" gives "0005:Office"; with no match, or with no
                                ' collection passed, the result stays "0005".
                                For index As Integer = 0 To .Count - 1
                                    If .Item(index).DispAbbrNo = strDispAbbrNo.ToString Then
                                        strDispAbbrNo.Append(":")
                                        strDispAbbrNo.Append(.Item(index).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If

                        Return strDispAbbrNo.ToString
                    Else
                        Return ""
                    End If
                Case "GroupAbbr"
                    ' This works like the Abbr case but checks GroupAbbrNo and searches the group
                    ' collection by DispGroupAbbrNo, so a group number is never labelled from the
                    ' single-abbreviation list.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        Dim strDispAbbrNo As New StringBuilder
                        strDispAbbrNo.Append(objAddressInfo.DispGroupAbbrNo)
                        If objGroupAbbrCollection IsNot Nothing Then
                            With objGroupAbbrCollection
                                For index As Integer = 0 To .Count - 1
                                    If .Item(index).DispGroupAbbrNo = strDispAbbrNo.ToString Then
                                        strDispAbbrNo.Append(":")
                                        strDispAbbrNo.Append(.Item(index).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If

                        Return strDispAbbrNo.ToString
                    Else
                        Return ""
                    End If
                ' Universal send, "None" and an empty mode have no address to show, so each gives
                ' "".
                Case "UniversalSend"
                    Return ""
                Case "Ftp"
                    ' FTP, SIP fax, IP-address fax and WebDAV each read the one host, number or
                    ' address field of their own mode object.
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
        ''' Get Use well
        ''' </summary>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String

            ' A Select on a Boolean only has the True case; False gives "" rather than a "not
            ' used" text.
            Select Case bolWellUse
                Case True
                    Return myWellUse
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Get all enabled message
        ''' </summary>
        Public Function GetAllEnabledMessage() As String

            ' The three summary getters return the same fields that GetTrackPrintEnabled and
            ' GetUserPrintEnabled append, so their texts always match those summaries.
            Return myAllEnabled

        End Function

        ''' <summary>
        ''' Get all disabled message
        ''' </summary>
        Public Function GetAllDisabledMessage() As String

            Return myAllDisabled

        End Function

        ''' <summary>
        ''' Get part enabled message
        ''' </summary>
        Public Function GetPartEnabledMessage() As String

            Return myPartEnabled

        End Function

        ''' <summary>
        ''' Get print enable message by track
        ''' </summary>
        ''' <param name="objTrackSetting">track print define</param>
        ''' <returns>print enable message</returns>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting) As String
            ' There are three outcomes. All five limits equal to "All" gives all enabled, and all
            ' five equal to "Off" gives all disabled. Any mix, or any value that is neither
            ' literal, gives part enabled. For example, print "All" with scan "Off" gives
            ' myPartEnabled.
            Dim strMessage As New StringBuilder

            With objTrackSetting
                If (.FunctionLimit.EnablePrint2 = "All" _
                    AndAlso .FunctionLimit.EnablePrintSend2 = "All" _
                    AndAlso .FunctionLimit.EnableScan2 = "All" _
                    AndAlso .FunctionLimit.EnableCopy2 = "All" _
                    AndAlso .FunctionLimit.EnableFaxSend2 = "All") Then

                    strMessage.Append(myAllEnabled)

                ElseIf (.FunctionLimit.EnablePrint2 = "Off" _
                    AndAlso .FunctionLimit.EnablePrintSend2 = "Off" _
                    AndAlso .FunctionLimit.EnableScan2 = "Off" _
                    AndAlso .FunctionLimit.EnableCopy2 = "Off" _
                    AndAlso .FunctionLimit.EnableFaxSend2 = "Off") Then

                    strMessage.Append(myAllDisabled)

                Else
                    strMessage.Append(myPartEnabled)
                End If
            End With

            Return strMessage.ToString()

        End Function

        ''' <summary>
        ''' Get print enable message by user
        ''' </summary>
        ''' <param name="objAuthUserSetting">user print define</param>
        ''' <returns>print enable message</returns>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting) As String
            Dim strMessage As New StringBuilder

            With objAuthUserSetting
                ' This is the user version, with nine more switches. Each Boolean flag must be
                ' True for all enabled and False for all disabled, and manual address input must
                ' be "On" or "Off" to match. Any other value, such as "FaxOnly", makes the result
                ' part enabled even when everything else agrees.
                If (.FunctionLimit.EnablePrint2 = "All" _
                    AndAlso .FunctionLimit.EnablePrintSend2 = "All" _
                    AndAlso .FunctionLimit.EnableScan2 = "All" _
                    AndAlso .FunctionLimit.EnableCopy2 = "All" _
                    AndAlso .FunctionLimit.EnableFaxSend2 = "All" _
                    AndAlso .FunctionLimit.IsEnableBox _
                    AndAlso .FunctionLimit.IsEnableScanToUsb _
                    AndAlso .FunctionLimit.EnableAddressManualInput = "On" _
                    AndAlso .FunctionLimit.IsEnableWebBrowser _
                    AndAlso .FunctionLimit.IsEnableAuthDevice _
                    AndAlso .FunctionLimit.IsEnableMobilePrint _
                    AndAlso .FunctionLimit.IsEnableFileUpload _
                    AndAlso .FunctionLimit.IsEnableFileDownload _
                    AndAlso .FunctionLimit.IsEnableUsbRead) Then

                    strMessage.Append(myAllEnabled)

                ElseIf (.FunctionLimit.EnablePrint2 = "Off" _
                    AndAlso .FunctionLimit.EnablePrintSend2 = "Off" _
                    AndAlso .FunctionLimit.EnableScan2 = "Off" _
                    AndAlso .FunctionLimit.EnableCopy2 = "Off" _
                    AndAlso .FunctionLimit.EnableFaxSend2 = "Off" _
                    AndAlso Not .FunctionLimit.IsEnableBox _
                    AndAlso Not .FunctionLimit.IsEnableScanToUsb _
                    AndAlso .FunctionLimit.EnableAddressManualInput = "Off" _
                    AndAlso Not .FunctionLimit.IsEnableWebBrowser _
                    AndAlso Not .FunctionLimit.IsEnableAuthDevice _
                    AndAlso Not .FunctionLimit.IsEnableMobilePrint _
                    AndAlso Not .FunctionLimit.IsEnableFileUpload _
                    AndAlso Not .FunctionLimit.IsEnableFileDownload _
                    AndAlso Not .FunctionLimit.IsEnableUsbRead) Then

                    strMessage.Append(myAllDisabled)
                Else
                    strMessage.Append(myPartEnabled)
                End If
            End With

            Return strMessage.ToString()

        End Function

        ''' <summary>
        ''' Get limit manage message
        ''' </summary>
        ''' <param name="objTotalPrint">Total print number </param>
        ''' <param name="objColorPrint">Color print number </param>
        ''' <param name="objBwPrint">Bw color print number</param>
        Public Function GetLimitManage(ByVal objTotalPrint As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTotalPrint, _
                                       ByVal objColorPrint As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CColorPrint, _
                                       ByVal objBwPrint As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CBwPrint) As String
            ' The total limit takes priority: when it is on, the colour and black-and-white limits
            ' are not shown. Otherwise, each active one is listed as "name:limit". For example,
            ' total off, colour on at 100 and black-and-white on at 200 gives "<colour>:100,
            ' <bw>:200", and with no limit on at all the result is "".
            Dim strLimitManage As New StringBuilder

            If objTotalPrint.IsLimitOn Then
                strLimitManage.Append(myTotalLimit)
                strLimitManage.Append(":")
                strLimitManage.Append(objTotalPrint.Limit.ToString())
            Else
                If objColorPrint.IsLimitOn Then
                    strLimitManage.Append(myColorLimit)
                    strLimitManage.Append(":")
                    strLimitManage.Append(objColorPrint.Limit.ToString())
                End If

                If objBwPrint.IsLimitOn Then
                    ' The separator is added only when the colour part was written, so a
                    ' black-and-white-only limit has no leading ", ".
                    If strLimitManage.ToString() <> String.Empty Then
                        strLimitManage.Append(", ")
                    End If
                    strLimitManage.Append(myBwLimit)
                    strLimitManage.Append(":")
                    strLimitManage.Append(objBwPrint.Limit.ToString())
                End If
            End If

            Return strLimitManage.ToString()

        End Function

        ''' <summary>
        ''' This builds "counter / limit". For example, counter "120" with limit "500" on gives "120
        ''' / 500". With the limit off, strLimit is not read and myNoLimitSetting takes its place,
        ''' as in "120 / " followed by that text.
        ''' </summary>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, _
                                        ByVal strLimit As String, _
                                        ByVal strCounter As String) As String
            Dim str As New StringBuilder
            str.Append(strCounter)
            str.Append(" / ")
            If blnLimitOn = True Then
                str.Append(strLimit)
            Else
                str.Append(myNoLimitSetting)
            End If
            Return (str.ToString)
        End Function

        ''' <summary>
        ''' This is the same choice as GetCounterLimit without the counter prefix: it returns the
        ''' limit text when the limit is on, and myNoLimitSetting when it is off.
        ''' </summary>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, _
                                    ByVal strLimit As String) As String
            Dim str As New StringBuilder
            If blnLimitOn = True Then
                str.Append(strLimit)
            Else
                str.Append(myNoLimitSetting)
            End If
            Return (str.ToString)
        End Function

        ''' <summary>
        ''' Get no setting message
        ''' </summary>
        Public Function GetNoSettingMessage() As String

            Return myNoSetting

        End Function

        ''' <summary>
        ''' Get starting running message
        ''' </summary>
        Public Function GetStartRunningMessage() As String

            Return myStartRunning

        End Function

        ''' <summary>
        ''' Get name of using function display accordion with flag or not
        ''' </summary>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String

            ' Disabled functions show the literal "-" instead of a text field, matching the other
            ' function-enabled helpers.
            If blnFunctionEnabled Then
                Return myFunctionEnabled
            Else
                Return "-"
            End If

        End Function

        ''' <summary>
        ''' Get name of using function display accordion with flag or not(not two way ver.)
        ''' </summary>
        ''' <param name="strFunctionEnabled">function's flag</param>
        ''' <returns>function's name</returns>
        Public Function GetFunctionEnabled3way(ByVal strFunctionEnabled As String) As String
            ' Nothing or empty gives "-". Boolean.TryParse accepts "True" or "False" in any letter
            ' case, so "true" gives myFunctionEnabled. Other strings are upper-cased on both sides
            ' before comparing: "on" or "All" gives enabled, "BlackOnly" gives
            ' myFunctionBlackOnly, and everything else, including "Off", gives "-".
            If String.IsNullOrEmpty(strFunctionEnabled) Then
                Return "-"
            Else
                Dim blnEnabled As Boolean
                If Boolean.TryParse(strFunctionEnabled, blnEnabled) Then
                    If blnEnabled Then
                        Return Me.myFunctionEnabled
                    Else
                        Return "-"
                    End If
                Else
                    If strFunctionEnabled.ToUpper().Equals("On".ToUpper()) Then
                        Return myFunctionEnabled
                    ElseIf strFunctionEnabled.ToUpper().Equals("All".ToUpper()) Then
                        Return myFunctionEnabled
                    ElseIf strFunctionEnabled.ToUpper().Equals("BlackOnly".ToUpper()) Then
                        Return myFunctionBlackOnly
                    ElseIf strFunctionEnabled.ToUpper().Equals("Off".ToUpper()) Then
                        Return "-"
                    Else
                        Return "-"
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Get name of function's address manual input
        ''' </summary>
        Public Function GetAddressManualInputFunctionEnabled(ByVal strAddressManualInputFunctionEnabled As String) As String

            ' Unlike GetFunctionEnabled3way, no upper-casing is done, so the input must match "On"
            ' or "FaxOnly" under the project's string comparison. Any other value gives "-".
            If strAddressManualInputFunctionEnabled = "On" Then
                Return myFunctionEnabled
            ElseIf strAddressManualInputFunctionEnabled = "FaxOnly" Then
                Return myFunctionFaxOnly
            Else
                Return "-"
            End If

        End Function

        ''' <summary>
        ''' Replace description
        ''' </summary>
        ''' <param name="strAttribute">attribute</param>
        ''' <returns>description</returns>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            ' The seven box-attribute codes, covering single and combined visibility, each have
            ' one text field; an unknown code gives String.Empty.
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
                    Return String.Empty
            End Select
        End Function

        ''' <summary>
        ''' Replace description
        ''' </summary>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            ' Only the user, relay and bulletin-board box types have names; any other type gives
            ' String.Empty.
            Select Case strBoxType
                Case "User"
                    Return myBoxTypeUser
                Case "Relay"
                    Return myBoxTypeRelay
                Case "BulletinBoard"
                    Return myBoxTypeBulletinBoard
                Case Else
                    Return String.Empty
            End Select
        End Function
#Region "Override Function"
        '''<summary>
        ''' MsgFuncON
        ''' </summary>
        Public ReadOnly Property MsgFuncON() As String
            Get
                ' This property and the ones after it return their text field as it is, with no
                ' lookup or formatting, so an unset field comes back as Nothing.
                Return myFunctionOn
            End Get
        End Property
        '''<summary>
        ''' MsgFuncOFF
        ''' </summary>
        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property
        '''<summary>
        ''' MsgFuncAUTO
        ''' </summary>
        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property
        '''<summary>
        ''' MsgFuncNoSetting
        ''' </summary>
        Public ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return myFunctionNoSetting
            End Get
        End Property
        '''<summary>
        ''' MsgFuncSetting
        ''' </summary>
        Public ReadOnly Property MsgFuncSetting() As String
            Get
                Return myFunctionSetting
            End Get
        End Property
        '''<summary>
        ''' EnabledMessage
        ''' </summary>
        Public ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property
        '''<summary>
        ''' DisabledMessage
        ''' </summary>
        Public ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property
        '''<summary>
        ''' OnMessage
        ''' </summary>
        Public ReadOnly Property OnMessage() As String
            Get
                Return Me.myOnMessage
            End Get
        End Property
        '''<summary>
        ''' OffMessage
        ''' </summary>
        Public ReadOnly Property OffMessage() As String
            Get
                Return Me.myOffMessage
            End Get
        End Property
        '''<summary>
        ''' 接続：有効
        ''' </summary>
        Public ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return Me.myConnectEnabled
            End Get
        End Property
        '''<summary>
        ''' 接続：無効
        ''' </summary>
        Public ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return Me.myConnectDisabled
            End Get
        End Property
        ''' <summary>
        ''' 管理：有効
        ''' </summary>
        Public ReadOnly Property ManageOnMessage() As String
            Get
                Return Me.myManageOn
            End Get
        End Property
        ''' <summary>
        ''' 管理：無効
        ''' </summary>
        Public ReadOnly Property ManageOffMessage() As String
            Get
                Return Me.myManageOff
            End Get
        End Property

#End Region

#Region "[After 4.1] i-Option Check"
        ''' <summary>
        ''' 使うに設定
        ''' </summary>
        Public ReadOnly Property DoUseMessage() As String
            Get
                ' DoUseMessage and DoUse2Message read separate fields, so the two "use" texts can
                ' differ.
                Return Me.myDoUseMessage
            End Get
        End Property

        ''' <summary>
        ''' 使うに設定(未処理)
        ''' </summary>
        Public ReadOnly Property DoUse2Message() As String
            Get
                Return Me.myDoUse2Message
            End Get
        End Property

        ''' <summary>
        ''' 使わないに設定(ライセンス無効)
        ''' </summary>
        Public ReadOnly Property DoNotUse2Message() As String
            Get
                ' This field is separate from myDoNotUseMessage, which DoNotUseMessage returns, so
                ' the two "do not use" texts can differ.
                Return Me.myDoNotUse2Message
            End Get
        End Property

#End Region

        ''' <summary>
        ''' 追加：
        ''' </summary>
        Public ReadOnly Property AddInitial() As String
            Get
                Return Me.myAddInitial
            End Get
        End Property

        ''' <summary>
        ''' クォート
        ''' </summary>
        Public ReadOnly Property QuoteMessage() As String
            Get
                Return Me.myQuoteMessage
            End Get
        End Property

        ''' <summary>
        ''' クォート解除
        ''' </summary>
        Public ReadOnly Property UnquoteMessage() As String
            Get
                Return Me.myUnquoteMessage
            End Get
        End Property

        ''' <summary>
        ''' 登録可能
        ''' </summary>
        Public ReadOnly Property CanRegistMessage() As String
            Get
                Return Me.myCanRegistMessage
            End Get
        End Property

        ''' <summary>
        ''' 登録不可
        ''' </summary>
        Public ReadOnly Property CanNotRegistMessage() As String
            Get
                Return Me.myCanNotRegistMessage
            End Get
        End Property

        ''' <summary>
        ''' 無効設定
        ''' </summary>
        Public ReadOnly Property DoNotUseMessage() As String
            Get
                Return Me.myDoNotUseMessage
            End Get
        End Property

        ''' <summary>
        ''' パスワード有効にする 
        ''' </summary>
        Public ReadOnly Property PasswordEnableMessage() As String
            Get
                ' This reads myEnablePassword, while PasswordDisableMessage reads
                ' myDisablePassword, so the two password texts are kept apart.
                Return Me.myEnablePassword
            End Get
        End Property

        ''' <summary>
        ''' 課金停止中
        ''' </summary>
        ''' <param name="_Check">定数で、STOP_ACCOUNT_SERIAL「StopAccountSerial」を入れる事。</param>
        Default Public Overloads ReadOnly Property AccountStop(ByVal _Check As String) As String
            Get
                ' As the Default property of the class, it is reached by indexing an instance with
                ' a string, as in objInfo(strKey), and returns myStop.
                Return Me.myStop
            End Get
        End Property

        ''' <summary>
        ''' 課金停止していない
        ''' </summary>
        ''' <param name="_Check">定数で、STOP_ACCOUNT_SERIAL「StopAccountSerial」を入れる事。</param>
        Public Overloads ReadOnly Property AccountNonStop(ByVal _Check As String) As String
            Get
                ' This property is not the default, so it must be called by name with its string
                ' argument; it returns myNonStop.
                Return Me.myNonStop
            End Get
        End Property

        ''' <summary>
        ''' パスワード無効にする 
        ''' </summary>
        Public ReadOnly Property PasswordDisableMessage() As String
            Get
                Return Me.myDisablePassword
            End Get
        End Property


        ''' <summary>
        ''' 却下
        ''' </summary>
        Public ReadOnly Property Disapproval() As String
            Get
                ' Disapproval and Permission return a separate pair of fields, myDisapproval and
                ' myPermission.
                Return Me.myDisapproval
            End Get
        End Property

        ''' <summary>
        ''' 許可
        ''' </summary>
        Public ReadOnly Property Permission() As String
            Get
                Return Me.myPermission
            End Get
        End Property
    End Class
End Namespace
