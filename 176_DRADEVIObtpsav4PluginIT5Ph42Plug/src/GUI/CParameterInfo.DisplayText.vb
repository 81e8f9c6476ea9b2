' Converts stored setting codes and address data into display strings for the GUI. Each public
' function takes a raw value, such as a string code, a flag, a boolean or an address record, and
' picks one of the class's text fields or string-table entries. Unrecognised codes return
' String.Empty. Send-mode labels all go through GetSendModeName, which the speed-dial and
' program-key helpers call with a fixed abbreviation type. GetAddressPhone builds the destination
' text for an address entry and can look up abbreviation names in collections passed in. The
' methods only read the class's text fields and change no shared state.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace GUI
Partial Public Class CParameterInfo

#Region "Private Field"

#End Region

#Region "Public Method Status"

    ''' <summary>
    ''' Maps an edit flag to its status text in myEditModeString. Appended, Modified and Deleted
    ''' read slots 0 to 2, while the raw flag values 3, 5, 6 and 7 read slots 4, 5, 6 and 7, so this
    ''' method never reads slot 3.
    ''' </summary>
    Public Function GetStatusMessage(ByVal objEditFlag As EEditFlag) As String
        Select Case objEditFlag
            Case EEditFlag.Appended
                Return myEditModeString(0)
            Case EEditFlag.Modified
                Return myEditModeString(1)
            Case EEditFlag.Deleted
                Return myEditModeString(2)
            ' NotRegistered and any flag value not listed produce no status text.
            Case EEditFlag.NotRegistered
                Return String.Empty
            Case CType(3, EEditFlag)
                Return myEditModeString(4)
            Case CType(5, EEditFlag)
                Return myEditModeString(5)
            Case CType(6, EEditFlag)
                Return myEditModeString(6)
            Case CType(7, EEditFlag)
                Return myEditModeString(7)
        End Select
        ' Reached for any flag not matched above, so callers get an empty string rather than an
        ' exception.
        Return String.Empty
    End Function

#End Region

#Region "Public Method BookCopySetting"

    ''' <summary>
    ''' Returns the book-copy type label. The four codes must match exactly, and any other value
    ''' gives String.Empty.
    ''' </summary>
    Public Function GetBookCopyTypeName(ByVal strType As String) As String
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
                Return String.Empty
        End Select
    End Function


    ''' <summary>
    ''' Book-copy binding label: "RightBind" and "LeftBind" are the recognised codes, and anything
    ''' else gives String.Empty.
    ''' </summary>
    Public Function GetBookCopyBindName(ByVal strBind As String) As String
        Select Case strBind
            Case "RightBind"
                Return myBookCopyBindNameRight
            Case "LeftBind"
                Return myBookCopyBindNameLeft
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Public Method PageCopySetting"

    ''' <summary>
    ''' Page-copy binding label, with the same codes and empty fallback as GetBookCopyBindName but
    ''' reading the page-copy text fields.
    ''' </summary>
    Public Function GetPageCopyBindName(ByVal strBind As String) As String
        Select Case strBind
            Case "LeftBind"
                Return myPageCopyBindNameLeft
            Case "RightBind"
                Return myPageCopyBindNameRight
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Public Method Packing"

    ''' <summary>
    ''' Recognises only "Left" and "Top" as binding directions. Every other string gives
    ''' String.Empty.
    ''' </summary>
    Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As SendGroupType) As String
        Select Case strBindDirection
            Case "Left"
                Return myBindDirectionNameLeft
            Case "Top"
                Return myBindDirectionNameTop
            Case Else
                Return String.Empty
        End Select
    End Function

#End Region

#Region "Public Method Form"

    ''' <summary>
    ''' Maps the four edge names to their direction labels. Any other text gives String.Empty.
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
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Page-format label for "PerPage", "AllPage" or "SeparationPage", with String.Empty for
    ''' anything else.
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
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Public Method Mail"

    ''' <summary>
    ''' Cover duplex is checked first, so it wins. With both arguments True the result is
    ''' myCoverDuplex, with only blnDuplex True it is myBothSide, and with both False it is
    ''' myOneSide.
    ''' </summary>
    Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
        If blnCoverDuplex Then
            Return myCoverDuplex
        ElseIf blnDuplex Then
            Return myBothSide
        Else
            Return myOneSide
        End If
    End Function

    ''' <summary>
    ''' nType 0 selects myAttachAll and 1 selects myAttachOnebyOne. Negative or larger values give
    ''' String.Empty.
    ''' </summary>
    Public Function GetAttachmentOption(ByVal nType As Integer) As String
        Select Case nType
            Case 0
                Return myAttachAll
            Case 1
                Return myAttachOnebyOne
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Public Method Intellegent Authanticate Search All Users"

    ''' <summary>
    ''' "None" and "MixedOrigin" are the only recognised special-origin codes.
    ''' </summary>
    Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
        Select Case strSpecialOrigin
            Case "None"
                Return mySpecialOriginNone
            Case "MixedOrigin"
                Return mySpecialOriginMixed
            Case Else
                Return String.Empty
        End Select
    End Function

#End Region

#Region "Public Method SearchKey"

    '20070507 add 商談対応
    Public Function GetSearchKey(ByVal strSearchKey As String) As String
        ' Each recognised key reads a fixed slot of mySearchKey. The nine keys from "Aa" to "RaWa"
        ' use slots 0 to 8, "Ascii" and the eight letter-group keys use 9 to 17, "Other" uses 18
        ' and NO_SETTING uses 20. Slot 19 is not read by this method.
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
                '20070611 add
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
            Case NO_SETTING
                Return mySearchKey(20)
            Case Else
                Return String.Empty
        End Select
    End Function

#End Region

#Region "Public Method SendModeName"

    Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
        ' Speed dials go through the shared mapper with blnEntry True. For SpeedDial that flag has
        ' no effect, since "None" maps to slot 10 either way.
        Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
    End Function

    Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
        ' Program keys pass the caller's entry flag through, because it decides the "None" label.
        Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
    End Function

    ''' <summary>
    ''' Shared mapper for send-mode labels from mySendModeString. Only "None" depends on the other
    ''' arguments: a program key being entered shows slot 0, while a speed dial or a program key not
    ''' being entered shows slot 10. For example, ("None", ProgramKey, False) returns slot 10.
    ''' </summary>
    Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String
        Select Case strSendMode
            Case "None"
                Select Case enmAbbrType
                    Case AbbrType.SpeedDial
                        Return mySendModeString(10)
                    Case AbbrType.ProgramKey
                        If blnEntry = True Then
                            Return mySendModeString(0)
                        Else
                            Return mySendModeString(10)
                        End If
                    Case Else
                        ' Any other abbreviation type fails this assertion in debug builds, then
                        ' falls out of the inner Select to the final empty return.
                        Debug.Assert(Nothing)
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
                Return mySendModeString(11)
            Case "IPAddressFax"
                Return mySendModeString(12)
            Case "WebDav"
                Return mySendModeString(13)
            Case Else
                Return String.Empty
        End Select
        ' Only reached from the "None" branch when the abbreviation type matched no case.
        Return String.Empty
    End Function

#End Region


#Region "Public Method devicetype"

    ''' <summary>
    ''' Same mapping as GetTargetModelName: "Monochrome" reads slot 0 and "Color" reads slot 1 of
    ''' myTargetModelString.
    ''' </summary>
    Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String
        Select Case strDeviceType
            Case "Monochrome"
                Return myTargetModelString(0)
            Case "Color"
                Return myTargetModelString(1)
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Function GetTargetModelName(ByVal strDeviceType As String) As String
        Select Case strDeviceType
            Case "Monochrome"
                Return myTargetModelString(0)
            Case "Color"
                Return myTargetModelString(1)
            Case Else
                Return String.Empty
        End Select
    End Function

#End Region

#Region "Public Method SendGroup"
    ''' <summary>
    ''' "Scan", "Fax" and "DoNotCare" read slots 0 to 2 of mySendGroupString.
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
                Return String.Empty
        End Select
    End Function

#End Region

#Region "Public Method AddressList"

    ''' <summary>
    ''' Builds the destination text shown for an address entry, choosing the field by SendMode.
    ''' objAddressInfo must not be Nothing, because its SendMode is read first. The two optional
    ''' collections are used only for "Abbr" and "GroupAbbr", to append the entry name.
    ''' </summary>
    Public Function GetAddressPhone(ByVal objAddressInfo As CAddressInfo, Optional ByVal objAbbrCollection As CAbbrCollection = Nothing, Optional ByVal objGroupAbbrCollection As CGroupAbbrCollection = Nothing) As String
        Select Case objAddressInfo.SendMode
            Case "Email"
                Return objAddressInfo.EmailMode.ToInfo
            Case "Smb"
                Return objAddressInfo.SmbMode.Host
            Case "Box"
                ' A box without an ID shows just its name. Otherwise ID and name are joined with a
                ' colon, so BoxID "12" and Name "Scan" give "12:Scan".
                If objAddressInfo.BoxMode.BoxID = "" Then
                    Return objAddressInfo.BoxMode.Name
                Else
                    Dim sbPrinterName As New StringBuilder()
                    sbPrinterName.Append(objAddressInfo.BoxMode.BoxID)
                    sbPrinterName.Append(":")
                    sbPrinterName.Append(objAddressInfo.BoxMode.Name)
                    Return sbPrinterName.ToString()
                End If
            Case "Ifax"
                Return objAddressInfo.IfaxMode.ToInfo
            Case "Fax"
                Return objAddressInfo.FaxMode.PhoneNumber
            Case "Abbr"
                ' A non-numeric AbbrNo means no usable abbreviation number, so an empty string is
                ' shown.
                If IsNumeric(objAddressInfo.AbbrNo) Then
                    Dim sbAbbrNo As New StringBuilder()
                    sbAbbrNo.Append(objAddressInfo.DispAbbrNo)
                    If Not objAbbrCollection Is Nothing Then
                        With objAbbrCollection
                            ' Linear search for the first entry whose display number equals the
                            ' text built so far, which at this point is only the display number.
                            ' For example, DispAbbrNo "005" matching an entry named "Sales" gives
                            ' "005:Sales". Without a collection or a match, the number is returned
                            ' alone.
                            For i As Integer = 0 To .Count - 1
                                If .Item(i).DispAbbrNo = sbAbbrNo.ToString Then
                                    sbAbbrNo.Append(":")
                                    sbAbbrNo.Append(.Item(i).Name)
                                    ' Stops after the first match, so a duplicate display number
                                    ' cannot append a second name.
                                    Exit For
                                End If
                            Next
                        End With
                    End If
                    Return sbAbbrNo.ToString()
                Else
                    Return ""
                End If
            Case "GroupAbbr"
                ' Group abbreviations follow the same rules as single ones, using the group
                ' display number and the group collection.
                If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                    Dim sbAbbrNo As New StringBuilder
                    sbAbbrNo.Append(objAddressInfo.DispGroupAbbrNo)
                    If Not objGroupAbbrCollection Is Nothing Then
                        With objGroupAbbrCollection
                            For i As Integer = 0 To .Count - 1
                                If .Item(i).DispGroupAbbrNo = sbAbbrNo.ToString Then
                                    sbAbbrNo.Append(":")
                                    sbAbbrNo.Append(.Item(i).Name)
                                    Exit For
                                End If
                            Next
                        End With
                    End If
                    Return sbAbbrNo.ToString
                Else
                    Return ""
                End If
            Case "UniversalSend"
                ' Universal-send, "None" and empty send modes all show no destination text.
                Return ""
            Case "Ftp"
                Return objAddressInfo.FtpServerMode.Address
            Case "None"
                Return String.Empty
            Case ""
                Return ""
            Case "SipFax"
                Return objAddressInfo.SipFaxMode.PhoneNumber
            Case "IPAddressFax"
                Return objAddressInfo.IPAddressFaxMode.Host
            Case "WebDav"
                Return objAddressInfo.WebDavMode.Address
            Case Else
                Return String.Empty
        End Select
        ' Not reached through the Select, since every case returns.
        Return String.Empty
    End Function

#End Region

#Region "Public Method WellUse"

    ''' <summary>
    ''' Returns the well-use label only when the flag is True. Otherwise the column stays blank.
    ''' </summary>
    Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
        If bolWellUse = True Then
            Return myWellUse
        Else
            Return String.Empty
        End If
    End Function

#End Region

#Region "Public Method Track/Print FunctionLimit"
    ''' <summary>
    ''' These three accessors expose the same summary labels that GetTrackPrintEnabled chooses
    ''' between.
    ''' </summary>
    Public Function GetAllEnabledMessage() As String
        Return myAllEnabled
    End Function
    Public Function GetAllDisabledMessage() As String
        Return myAllDisabled
    End Function
    Public Function GetPartEnabledMessage() As String
        Return myPartEnabled
    End Function
    ''' <summary>
    ''' Summarises five function-limit flags. All five "All" gives myAllEnabled, all five "Off"
    ''' gives myAllDisabled, and any mix or other value gives myPartEnabled. For example, four flags
    ''' "All" with EnableCopy2 "Off" yields myPartEnabled. objTrackSetting and its FunctionLimit
    ''' must not be Nothing.
    ''' </summary>
    Public Function GetTrackPrintEnabled(ByVal objTrackSetting As CTrackSetting) As String
        Dim sbFunction As New StringBuilder()
        With objTrackSetting
            If .FunctionLimit.EnablePrint2 = "All" AndAlso _
                .FunctionLimit.EnablePrintSend2 = "All" AndAlso _
                .FunctionLimit.EnableScan2 = "All" AndAlso _
                .FunctionLimit.EnableCopy2 = "All" AndAlso _
                .FunctionLimit.EnableFaxSend2 = "All" Then
                sbFunction.Append(myAllEnabled)
            ElseIf .FunctionLimit.EnablePrint2 = "Off" AndAlso _
                .FunctionLimit.EnablePrintSend2 = "Off" AndAlso _
                .FunctionLimit.EnableScan2 = "Off" AndAlso _
                .FunctionLimit.EnableCopy2 = "Off" AndAlso _
                .FunctionLimit.EnableFaxSend2 = "Off" Then
                sbFunction.Append(myAllDisabled)
            Else
                sbFunction.Append(myPartEnabled)
            End If
        End With
        Return sbFunction.ToString()
    End Function
#End Region

End Class
End Namespace
