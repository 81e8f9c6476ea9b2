' Turns raw parameter values from address and device settings into the display strings the GUI
' shows. Each method maps one raw value (an edit-flag enum, a fixed keyword string, a Boolean or
' an integer code) to a text held in a field of CParameterInfo. Fields such as myEditModeString,
' mySearchKey, mySendModeString, myTargetModelString and mySendGroupString are arrays read at
' fixed indexes, so each lookup depends on their element order. Most methods return an empty
' string for unrecognised input rather than raising an error. GetAddressPhone builds a one-line
' destination summary from an address entry, and the two permission methods fold several
' function-limit values into an All Enabled, All Disabled or Part Enabled label;
' GetUserPrintEnabled first adjusts the setting object it is given.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.GeneralSetting.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Get Edit Mode Status String in this architecture
        ''' </summary>
        ''' <param name="objEditFlag">enum: Edit mode type </param>
        ''' <returns>strMessage : Edited Mode String</returns>
        ''' <remarks></remarks>
        Public Function GetStatusMessage(ByVal objEditFlag As EEditFlag) As String

            Dim strMessage As String

            ' Each edit flag maps to a fixed slot in myEditModeString, so the array order must
            ' match. NotRegistered (an empty entry) gives an empty label and slot 3 is never read.
            ' The array needs at least 8 entries.
            Select Case objEditFlag
                Case EEditFlag.Appended
                    strMessage = myEditModeString(0)
                Case EEditFlag.Modified
                    strMessage = myEditModeString(1)
                Case EEditFlag.Deleted
                    strMessage = myEditModeString(2)
                Case EEditFlag.NotRegistered
                    strMessage = ""
                Case EEditFlag.Registered
                    strMessage = myEditModeString(4)
                Case EEditFlag.OnError
                    strMessage = myEditModeString(5)
                Case EEditFlag.OnErrorDuplicate
                    strMessage = myEditModeString(6)
                Case EEditFlag.EmptyPacketFilterData
                    strMessage = myEditModeString(7)
                ' Any flag value not listed above falls here and gives an empty label, the same
                ' result as NotRegistered, so callers cannot tell the two apart from the returned
                ' text.
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Matches the exact keyword text of the copy type, so "FrontCover" gives
        ''' myBookCopyTypeNameFront, while any other spelling, an empty string or Nothing gives an
        ''' empty string.
        ''' </summary>
        Public Function GetBookCopyTypeName(ByVal strType As String) As String

            Dim strMessage As String

            Select strType
                Case "Book"
                    strMessage = myBookCopyTypeNameBook
                Case "Divide"
                    strMessage = myBookCopyTypeNameDivide
                Case "FrontCover"
                    strMessage = myBookCopyTypeNameFront
                Case "FrontRearCover"
                    strMessage = myBookCopyTypeNameFrontRear
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Book copy binding has its own pair of label fields, separate from the ones
        ''' GetPageCopyBindName reads, so the two can hold different wording for the same "LeftBind"
        ''' or "RightBind" keyword.
        ''' </summary>
        Public Function GetBookCopyBindName(ByVal strBind As String) As String

            Dim strMessage As String

            Select strBind
                Case "RightBind"
                    strMessage = myBookCopyBindNameRight
                Case "LeftBind"
                    strMessage = myBookCopyBindNameLeft
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Same keywords as GetBookCopyBindName, but the result comes from the page copy label
        ''' fields.
        ''' </summary>
        Public Function GetPageCopyBindName(ByVal strBind As String) As String

            Dim strMessage As String

            Select strBind
                Case "LeftBind"
                    strMessage = myPageCopyBindNameLeft
                Case "RightBind"
                    strMessage = myPageCopyBindNameRight
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Only the "Left" and "Top" directions have a label here; any other direction, such as
        ''' "Right", gives an empty string.
        ''' </summary>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As SendGroupType) As String

            Dim strMessage As String

            Select strBindDirection
                Case "Left"
                    strMessage = myBindDirectionNameLeft
                Case "Top"
                    strMessage = myBindDirectionNameTop
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Unlike GetBindDirectionName, this lookup covers all four sides and reads its own
        ''' myDirectionName fields.
        ''' </summary>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String

            Dim strMessage As String

            Select strBindDirection
                Case "Top"
                    strMessage = myDirectionNameTop
                Case "Bottom"
                    strMessage = myDirectionNameBottom
                Case "Left"
                    strMessage = myDirectionNameLeft
                Case "Right"
                    strMessage = myDirectionNameRight
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Turns a page format keyword ("PerPage", "AllPage" or "SeparationPage") into its label;
        ''' other text gives an empty string.
        ''' </summary>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String

            Dim strMessage As String

            Select strPageFormat
                Case "PerPage"
                    strMessage = myPerPage
                Case "AllPage"
                    strMessage = myAllPage
                Case "SeparationPage"
                    strMessage = mySeparationPage
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String

            Dim strMessage As String

            ' Cover duplex is tested first, so it takes precedence: with both flags True the
            ' result is myCoverDuplex, and myBothSide is returned only when blnCoverDuplex is
            ' False and blnDuplex is True.
            If blnCoverDuplex = True Then
                strMessage = myCoverDuplex
            ElseIf blnDuplex = True Then
                strMessage = myBothSide
            Else
                ' The one-sided label is the fallback, so unlike most lookups in this class this
                ' method never returns an empty string.
                strMessage = myOneSide
            End If

            Return strMessage

        End Function

        Public Function GetAttachmentOption(ByVal nType As Integer) As String

            Dim strMessage As String

            ' The attachment option is an integer code: 0 means attach all, 1 means one by one,
            ' and any other number, including negatives, gives an empty string.
            Select Case nType
                Case 0
                    strMessage = myAttachAll
                Case 1
                    strMessage = myAttachOnebyOne
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Only "None" and "MixedOrigin" have labels; other values give an empty string.
        ''' </summary>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String

            Dim strMessage As String

            Select strSpecialOrigin
                Case "None"
                    strMessage = mySpecialOriginNone
                Case "MixedOrigin"
                    strMessage = mySpecialOriginMixed
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        Public Function GetSearchKey(ByVal strSearchKey As String) As String

            Dim strMessage As String

            ' The first ten keys read mySearchKey at literal slots 0 to 9 in the order listed, so
            ' the array order must follow this sequence.
            Select Case strSearchKey
                Case "Aa"
                    strMessage = mySearchKey(0)
                Case "Ka"
                    strMessage = mySearchKey(1)
                Case "Sa"
                    strMessage = mySearchKey(2)
                Case "Ta"
                    strMessage = mySearchKey(3)
                Case "Na"
                    strMessage = mySearchKey(4)
                Case "Ha"
                    strMessage = mySearchKey(5)
                Case "Ma"
                    strMessage = mySearchKey(6)
                Case "Ya"
                    strMessage = mySearchKey(7)
                Case "RaWa"
                    strMessage = mySearchKey(8)
                Case "Ascii"
                    strMessage = mySearchKey(9)
                Case "Abc"
                    ' From here on the slot index comes from the TreeItem_ constants instead of a
                    ' literal, so the entry read depends on the values those constants hold, and
                    ' mySearchKey must be long enough to cover each of them.
                    strMessage = mySearchKey(TreeItem_ProgramKeySetting)
                Case "Def"
                    strMessage = mySearchKey(TreeItem_TitleSetting)
                Case "Ghi"
                    strMessage = mySearchKey(TreeItem_TextSetting)
                Case "Jkl"
                    strMessage = mySearchKey(TreeItem_PrefixSetting)
                Case "Mno"
                    strMessage = mySearchKey(TreeItem_BoxInfo)
                Case "Pqrs"
                    strMessage = mySearchKey(TreeItem_AdminSetting)
                Case "Tuv"
                    strMessage = mySearchKey(TreeItem_OnLineSupport)
                Case "Wxyz"
                    strMessage = mySearchKey(TreeItem_Scan)
                Case "Other"
                    strMessage = mySearchKey(TreeItem_FaxRoot)
                ' This case matches whatever text NO_SETTING holds, compared like the literal keys
                ' above.
                Case NO_SETTING
                    strMessage = mySearchKey(TreeItem_SecurityRoot)
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Speed dial entries always pass True for blnEntry, but GetSendModeName reads that flag
        ''' only for program keys, so it has no effect on this path.
        ''' </summary>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            Return Me.GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
        End Function

        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            Return Me.GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
        End Function

        ''' <summary>
        ''' Maps a send mode keyword to a label from mySendModeString. Only "None" depends on
        ''' enmAbbrType and blnEntry, and the array needs at least 14 entries because slots 0 to 13
        ''' are all read.
        ''' </summary>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String

            Dim strMessage As String

            Select Case strSendMode
                Case "None"
                    ' For "None", speed dials always show slot 10; program keys show slot 0 when
                    ' blnEntry is True and slot 10 otherwise. Any other abbreviation type gets an
                    ' empty string, so for example a program key with blnEntry False and a speed
                    ' dial both show the same slot 10 text.
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            strMessage = mySendModeString(10)
                        Case AbbrType.ProgramKey
                            If blnEntry = True Then
                                strMessage = mySendModeString(0)
                            Else
                                strMessage = mySendModeString(10)
                            End If
                        Case Else
                            strMessage = ""
                    End Select
                Case "Email"
                    strMessage = mySendModeString(1)
                Case "Smb"
                    strMessage = mySendModeString(2)
                Case "Box"
                    strMessage = mySendModeString(3)
                Case "Ifax"
                    strMessage = mySendModeString(4)
                Case "Fax"
                    strMessage = mySendModeString(5)
                Case "Abbr"
                    strMessage = mySendModeString(6)
                Case "GroupAbbr"
                    strMessage = mySendModeString(7)
                Case "UniversalSend"
                    strMessage = mySendModeString(8)
                Case "Ftp"
                    strMessage = mySendModeString(9)
                ' Slot 10 is reserved for the "None" label above, so the later modes continue from
                ' slot 11.
                Case "SipFax"
                    strMessage = mySendModeString(11)
                Case "IPAddressFax"
                    strMessage = mySendModeString(12)
                Case "WebDav"
                    strMessage = mySendModeString(13)
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String

            Dim strMessage As String

            ' Only "Monochrome" (slot 0) and "Color" (slot 1) are recognised; any other device
            ' type gives an empty string.
            Select Case strDeviceType
                Case "Monochrome"
                    strMessage = myTargetModelString(0)
                Case "Color"
                    strMessage = myTargetModelString(1)
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        Public Function GetTargetModelName(ByVal strDeviceType As String) As String

            Dim strMessage As String

            ' Uses the same keywords and the same myTargetModelString slots as
            ' GetTargetModelNameGroup, so both methods return identical text for the same input.
            Select Case strDeviceType
                Case "Monochrome"
                    strMessage = myTargetModelString(0)
                Case "Color"
                    strMessage = myTargetModelString(1)
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        Public Function GetSendGroupName(ByVal strSendGroup As String) As String

            Dim strMessage As String

            ' The three send groups read slots 0 to 2 of mySendGroupString in the order Scan, Fax,
            ' DoNotCare.
            Select Case strSendGroup
                Case "Scan"
                    strMessage = mySendGroupString(0)
                Case "Fax"
                    strMessage = mySendGroupString(1)
                Case "DoNotCare"
                    strMessage = mySendGroupString(2)
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Builds the destination text for one address entry from the mode-specific sub-object that
        ''' matches its SendMode. objAddressInfo must not be Nothing because SendMode is read first.
        ''' The two optional collections are used only to append a name to abbreviated numbers;
        ''' without them only the number is shown.
        ''' </summary>
        Public Function GetAddressPhone(ByVal objAddressInfo As CAddressInfo, Optional ByVal objAbbrCollection As CAbbrCollection = Nothing, Optional ByVal objGroupAbbrCollection As CGroupAbbrCollection = Nothing) As String

            Dim strMessage As String
            Dim intIndex As Integer

            ' In Visual Basic a Nothing string compares equal to an empty string, so an entry
            ' whose SendMode is Nothing lands in the empty-string case below and gives an empty
            ' string.
            Select Case objAddressInfo.SendMode

                Case "Email"
                    strMessage = objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    strMessage = objAddressInfo.SmbMode.Host
                Case "Box"
                    ' A box without an ID shows just its name; with an ID the text is "ID:Name",
                    ' so BoxID "12" and Name "Team" give "12:Team".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        strMessage = objAddressInfo.BoxMode.Name
                    Else
                        Dim txtException As New System.Text.StringBuilder
                        txtException.Append(objAddressInfo.BoxMode.BoxID)
                        txtException.Append(":")
                        txtException.Append(objAddressInfo.BoxMode.Name)
                        strMessage = txtException.ToString()
                    End If
                Case "Ifax"
                    strMessage = objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    strMessage = objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"
                    ' The numeric check is on AbbrNo, but the text shown and matched is
                    ' DispAbbrNo. A non-numeric AbbrNo gives an empty string even if the
                    ' collection holds a matching entry.
                    If IsNumeric(objAddressInfo.AbbrNo) = True Then
                        Dim txtException As New System.Text.StringBuilder
                        txtException.Append(objAddressInfo.DispAbbrNo)
                        If objAbbrCollection Is Nothing = False Then
                            With objAbbrCollection
                                ' Walks the collection in index order and stops at the first entry
                                ' whose DispAbbrNo equals the number already written, so with
                                ' duplicates the first name wins. For example, DispAbbrNo "0005"
                                ' and a matching entry named "Sales" give "0005:Sales". If nothing
                                ' matches, the result stays "0005" with no colon.
                                For intIndex = 0 To ((.Count) - 1) Step 1
                                    If .Item(intIndex).DispAbbrNo = txtException.ToString() Then
                                        txtException.Append(":")
                                        txtException.Append(.Item(intIndex).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        strMessage = txtException.ToString()
                    Else
                        strMessage = ""
                    End If
                Case "GroupAbbr"
                    ' Group abbreviations follow the same rule as single abbreviations, checking
                    ' GroupAbbrNo and matching on DispGroupAbbrNo against objGroupAbbrCollection.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) = True Then
                        Dim txtException As New System.Text.StringBuilder
                        txtException.Append(objAddressInfo.DispGroupAbbrNo)
                        If objGroupAbbrCollection Is Nothing = False Then
                            With objGroupAbbrCollection
                                For intIndex = 0 To ((.Count) - 1) Step 1
                                    If .Item(intIndex).DispGroupAbbrNo = txtException.ToString() Then
                                        txtException.Append(":")
                                        txtException.Append(.Item(intIndex).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        strMessage = txtException.ToString()
                    Else
                        strMessage = ""
                    End If
                ' Universal send, "None" and an empty mode carry no destination text, so they give
                ' an empty string like unknown modes.
                Case "UniversalSend"
                    strMessage = ""
                Case "Ftp"
                    strMessage = objAddressInfo.FtpServerMode.Address
                Case "None"
                    strMessage = ""
                Case ""
                    strMessage = ""
                Case "SipFax"
                    strMessage = objAddressInfo.SipFaxMode.PhoneNumber
                Case "IPAddressFax"
                    strMessage = objAddressInfo.IPAddressFaxMode.Host
                Case "WebDav"
                    strMessage = objAddressInfo.WebDavMode.Address
                Case Else
                    strMessage = ""
            End Select

            Return strMessage

        End Function

        ''' <summary>
        ''' Change bool to mark
        ''' </summary>
        ''' <param name="bolWellUse"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String

            Dim strMessage As String
            ' A True flag shows the myWellUse marker and False leaves the cell blank, so a list
            ' column shows the marker only on frequently used entries.
            If bolWellUse = True Then
                strMessage = myWellUse
            Else
                strMessage = ""
            End If

            Return strMessage
        End Function

        ''' <summary>
        ''' Get All Enabled Message
        ''' </summary>
        ''' <returns>string: All Enabled Message</returns>
        ''' <remarks></remarks>
        Public Function GetAllEnabledMessage() As String
            ' These three getters return the same label fields that GetTrackPrintEnabled and
            ' GetUserPrintEnabled use, so callers can compare those methods' results with them.
            Return myAllEnabled
        End Function

        ''' <summary>
        ''' Get All Disabled Message
        ''' </summary>
        ''' <returns>string: All Disabled Message</returns>
        ''' <remarks></remarks>
        Public Function GetAllDisabledMessage() As String
            Return myAllDisabled
        End Function

        ''' <summary>
        ''' Get Part Enabled Message
        ''' </summary>
        ''' <returns>string: Part Enabled Message</returns>
        ''' <remarks></remarks>
        Public Function GetPartEnabledMessage() As String
            Return myPartEnabled
        End Function

        ''' <summary>
        ''' Get UserSetting Print Enabled
        ''' </summary>
        ''' <param name="objTrackSetting"></param>
        ''' <returns>string : Print Enabled Status (All Enabled / All Disabled / Part Enabled)</returns>
        ''' <remarks></remarks>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As String

            Dim txtException As New System.Text.StringBuilder

            With objTrackSetting
                ' All five function limits (print, print-send, scan, copy, fax send) must be
                ' exactly "All" for the All Enabled label. The enabled test runs before the
                ' disabled test.
                If .FunctionLimit.EnablePrint2 = "All" AndAlso .FunctionLimit.EnablePrintSend2 = "All" AndAlso .FunctionLimit.EnableScan2 = "All" AndAlso _
                    .FunctionLimit.EnableCopy2 = "All" AndAlso .FunctionLimit.EnableFaxSend2 = "All" Then
                    txtException.Append(Me.myAllEnabled)
                ' All five must be exactly "Off" for All Disabled. Any mix, such as print "All"
                ' with scan "Off", or any value other than "All" or "Off" falls through to Part
                ' Enabled.
                ElseIf .FunctionLimit.EnablePrint2 = "Off" AndAlso .FunctionLimit.EnablePrintSend2 = "Off" AndAlso .FunctionLimit.EnableScan2 = "Off" AndAlso _
                    .FunctionLimit.EnableCopy2 = "Off" AndAlso .FunctionLimit.EnableFaxSend2 = "Off" Then
                    txtException.Append(Me.myAllDisabled)
                Else
                    txtException.Append(Me.myPartEnabled)
                End If
            End With
            Return txtException.ToString()
        End Function

        ''' <summary>
        ''' Get UserSetting Print Enabled
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <param name="bIsHDDInstalled"></param>
        ''' <param name="bIsFAXSupported"></param>
        ''' <param name="bIsSparrowAIO"></param>
        ''' <returns>string : Print Enabled Status (All Enabled / All Disabled / Part Enabled)</returns>
        ''' <remarks></remarks>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal bIsHDDInstalled As Boolean, ByVal bIsFAXSupported As Boolean, ByVal bIsSparrowAIO As Boolean) As String

            Dim txtException As New System.Text.StringBuilder

            ' This changes the caller's object before it is evaluated: with a hard disk or the
            ' SparrowAIO flag set but no fax support, fax send is forced to "Off", and with
            ' neither flag set the box function is switched off. The changes stay on
            ' objAuthUserSetting after this method returns.
            If bIsHDDInstalled Or bIsSparrowAIO Then
                If bIsFAXSupported = False Then objAuthUserSetting.FunctionLimit.EnableFaxSend2 = "Off"
            Else
                objAuthUserSetting.FunctionLimit.IsEnableBox = False
            End If
            ' The adjusted setting is then passed to the two permission checks with the same
            ' device flags. The enabled check is tried first, so if both would pass the result is
            ' All Enabled; if neither passes the result is Part Enabled.
            If IsAllFunctionPermissionEnabled(objAuthUserSetting, bIsHDDInstalled, bIsFAXSupported, bIsSparrowAIO) Then
                txtException.Append(Me.myAllEnabled)
            ElseIf IsAllFunctionPermissionDisabled(objAuthUserSetting, bIsHDDInstalled, bIsFAXSupported, bIsSparrowAIO) Then
                txtException.Append(Me.myAllDisabled)
            Else
                txtException.Append(Me.myPartEnabled)
            End If
            Return txtException.ToString()
        End Function

    End Class

End Namespace
