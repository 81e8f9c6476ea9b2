' Validates one abbreviated-address (Abbr) record against a definition object that says which
' items are allowed and how they must look, and stops at the first item that fails. Valid walks
' the record's nested settings in a fixed order. It hands each value and its matching definition
' item to chkDefineItem, inherited from CommonCheck. On the first False it stores a constant from
' the ABBR fixed-constant set in the shared Validater.ErrorItem_ABBR and returns False. The
' record's SendConfiguration.AddressInfo.SendMode string decides which destination block and which
' fax block are checked. The FTP and Fax branches also write into the definition object before
' checking, so callers that reuse one definition across records will see those writes.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Address
Imports constDefine = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant.Fixed.ABBR

Namespace Define.Valid.Address
    ''' <summary>
    ''' Abbr関連
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Abbr
        Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Valid.Check.CommonCheck
        ''' <summary>
        ''' チェック対象オブジェクトのItemが存在するか検証する
        ''' (項目が定義項目に含まれてる事を保証する)
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象となる値が存在するオブジェクト</param>
        ''' <param name="objDefObject">チェック用の定義が存在するオブジェクト</param>
        ''' <param name="IsPrefixSuffix">電話番号にプレフィックス/サフィックスを使用するか</param>
        ''' <returns>検証結果</returns>
        ''' <remarks>falseで返された場合、エラー項目をValidater.ErrorItem_ABBRに設定します。</remarks>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV613.Device.Address.CAbbr, ByVal objDefObject As CAbbr, ByVal IsPrefixSuffix As Boolean) As Boolean
            ' Checks run top-down and each one returns at once on failure, so the order of these
            ' blocks decides which item is reported when a record breaks several rules. For
            ' example, a record with a bad Name and a bad Furigana reports only constDefine.Name.
            ' If objCheckObject or objDefObject is Nothing, the first member access raises a
            ' NullReferenceException instead of giving a False result.
            With objCheckObject
                ' AbbrNo, Name, Furigana, SearchKey and WellUse are checked for every record,
                ' whatever its SendMode, before any send settings are looked at.
                If chkDefineItem(.AbbrNo, objDefObject.AbbrNo) = False Then
                    Validater.ErrorItem_ABBR = constDefine.AbbrNo
                    Return False
                End If
                If chkDefineItem(.Name, objDefObject.Name) = False Then
                    Validater.ErrorItem_ABBR = constDefine.Name
                    Return False
                End If
                If chkDefineItem(.Furigana, objDefObject.Furigana) = False Then
                    Validater.ErrorItem_ABBR = constDefine.Furigana
                    Return False
                End If
                If chkDefineItem(.SearchKey, objDefObject.SearchKey) = False Then
                    Validater.ErrorItem_ABBR = constDefine.SearchKey
                    Return False
                End If
                If chkDefineItem(.WellUse, objDefObject.WellUse) = False Then
                    Validater.ErrorItem_ABBR = constDefine.WellUse
                    Return False
                End If
                ' Inside this With, a leading dot refers to the record's SendConfiguration, while
                ' the definition side is always spelled out in full from objDefObject. The two
                ' paths must be kept in step by hand whenever an item is added or moved.
                With .SendConfiguration
                    If chkDefineItem(.SendGroup, objDefObject.SendConfiguration.SendGroup) = False Then
                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_SendGroup
                        Return False
                    End If
                    ' The notification's e-mail ToInfo is checked whatever the Notification value
                    ' is; nothing here makes it depend on notification being switched on.
                    With .NotificationMode
                        If chkDefineItem(.Notification, objDefObject.SendConfiguration.NotificationMode.Notification) = False Then
                            Validater.ErrorItem_ABBR = constDefine.SendConfiguration_NotificationMode_Notification
                            Return False
                        End If
                        If chkDefineItem(.EmailMode.ToInfo, objDefObject.SendConfiguration.NotificationMode.EmailMode.ToInfo) = False Then
                            Validater.ErrorItem_ABBR = constDefine.SendConfiguration_NotificationMode_EmailMode_ToInfo
                            Return False
                        End If
                    End With
                    ' The subject and contents numbers are also checked for every record, not only
                    ' for e-mail destinations.
                    With .EmailInfo
                        If chkDefineItem(.SubjectNo, objDefObject.SendConfiguration.EmailInfo.SubjectNo) = False Then
                            Validater.ErrorItem_ABBR = constDefine.SendConfiguration_EmailInfo_SubjectNo
                            Return False
                        End If
                        If chkDefineItem(.ContentsNo, objDefObject.SendConfiguration.EmailInfo.ContentsNo) = False Then
                            Validater.ErrorItem_ABBR = constDefine.SendConfiguration_EmailInfo_ContentsNo
                            Return False
                        End If
                    End With
                    ' SendMode is itself validated against the definition before it picks a branch
                    ' below, so a SendMode the definition rejects is reported here and never
                    ' reaches the Select Case.
                    With .AddressInfo
                        If chkDefineItem(.SendMode, objDefObject.SendConfiguration.AddressInfo.SendMode) = False Then
                            Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_SendMode
                            Return False
                        End If
                        ' Only the branch matching SendMode runs, and items of other destination
                        ' kinds are left unchecked even when the record carries values for them.
                        ' "None" and "UniversalSend" have empty branches, and a value matching no
                        ' Case falls through. In those cases the destination section adds no check
                        ' and validation goes on to FaxConfiguration.
                        Select Case .SendMode
                            Case "None"
                            Case "Email"
                                ' For an e-mail destination only the recipient info is checked
                                ' against the definition.
                                If chkDefineItem(.EmailMode.ToInfo, objDefObject.SendConfiguration.AddressInfo.EmailMode.ToInfo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_EmailMode_ToInfo
                                    Return False
                                End If
                            ' FTP items are checked in this sequence: address, folder, port,
                            ' anonymous flag, user, password, proxy, passive. Anonymous must be
                            ' checked before the password because its value decides whether a
                            ' password is required.
                            Case "Ftp"
                                With .FtpServerMode
                                    If chkDefineItem(.Address, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Address) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_Address
                                        Return False
                                    End If
                                    If chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Folder) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_Folder
                                        Return False
                                    End If
                                    If chkDefineItem(.PortNo, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                                        Return False
                                    End If
                                    If chkDefineItem(.Anonymous, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Anonymous) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_Anonymous
                                        Return False
                                    End If

                                    ' The user name is checked against the definition as given,
                                    ' whatever the Anonymous flag says; only the password's
                                    ' requirement changes with that flag.
                                    If chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.User) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_User
                                        Return False
                                    End If
                                    ' The definition's own Necessary flag for the FTP password is
                                    ' saved here so it can be written back after the password
                                    ' check. It is overwritten for that check because whether a
                                    ' password is needed depends on this record's Anonymous value,
                                    ' not on the fixed definition.
                                    Dim isNecessary As Boolean = objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary
                                    ' Anonymous is compared without regard to case by upper-casing
                                    ' both sides, so "true", "True" and "TRUE" all make the
                                    ' password optional, while "false" or any other text makes it
                                    ' required. The <> "" test comes first and AndAlso stops there
                                    ' on an empty value. In Visual Basic a Nothing string also
                                    ' equals "", so a missing Anonymous value skips ToUpper and
                                    ' takes the Else branch (password required).
                                    If .Anonymous <> "" AndAlso .Anonymous.ToUpper = "true".ToUpper Then
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = False
                                    Else
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = True
                                    End If
                                    ' chkDefineItem sees the Necessary value just set, so the
                                    ' password is checked as an optional item for an anonymous
                                    ' record and as a required item otherwise.
                                    If chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_Password
                                        Return False
                                    End If
                                    ' Writes the saved flag back, so after a passing password
                                    ' check the definition's Necessary value is the same as it was
                                    ' on entry.
                                    objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = isNecessary

                                    If chkDefineItem(.Proxy, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Proxy) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_Proxy
                                        Return False
                                    End If
                                    If chkDefineItem(.Passive, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Passive) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FtpServerMode_Passive
                                        Return False
                                    End If
                                End With
                            ' For SMB the password is checked straight against the definition,
                            ' with no anonymous-style override like the FTP branch. Items are
                            ' checked in the order host, user, password, folder.
                            Case "Smb"
                                With .SmbMode
                                    If chkDefineItem(.Host, objDefObject.SendConfiguration.AddressInfo.SmbMode.Host) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_SmbMode_Host
                                        Return False
                                    End If
                                    If chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.SmbMode.User) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_SmbMode_User
                                        Return False
                                    End If
                                    If chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.SmbMode.Password) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_SmbMode_Password
                                        Return False
                                    End If
                                    If chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.SmbMode.Folder) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_SmbMode_Folder
                                        Return False
                                    End If
                                End With
                            ' The Box branch mixes definition checks with one rule of its own.
                            ' Name is checked first, then the encryption password rule, then
                            ' BoxID, so a record that fails both the password rule and BoxID
                            ' reports the password.
                            Case "Box"
                                With .BoxMode
                                    If chkDefineItem(.Name, objDefObject.SendConfiguration.AddressInfo.BoxMode.Name) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_BoxMode_Name
                                        Return False
                                    End If
                                    'ファイル暗号化チェック追加
                                    'Windows暗号化無効時は、ファイルパスワードチェックを行わない
                                    If .IsGenFormatAutoCnv AndAlso .IsSmbEncryption AndAlso (String.Empty.Equals(Trim(.Password)) Or "".Equals(Trim(.Password))) Then
                                        ' Reached only when automatic format conversion and
                                        ' encryption are both on and the password is empty after
                                        ' Trim. For example, "   " trims to "" and fails here,
                                        ' while any non-blank password passes this rule. With
                                        ' either flag off, the password is not looked at. Trim of
                                        ' a Nothing password returns an empty string, so a missing
                                        ' password counts as blank. This rule does not consult the
                                        ' definition at all.
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_BoxMode_Password
                                        Return False
                                    End If
                                    If chkDefineItem(.BoxID, objDefObject.SendConfiguration.AddressInfo.BoxMode.BoxID) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_BoxMode_BoxID
                                        Return False
                                    End If

                                End With
                            Case "Fax"
                                With .FaxMode
                                    '電話番号設定
                                    If (IsPrefixSuffix = True) Then
                                        ' The definition's phone-number pattern list is replaced
                                        ' on every Fax record and not restored, so after this call
                                        ' it holds exactly one pattern, chosen by IsPrefixSuffix.
                                        ' Any other user of the same definition object sees that
                                        ' pattern. Clear comes before Add so repeated calls never
                                        ' pile up patterns.
                                        objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber.FormatPattern.Clear()
                                        ' As a regular expression this pattern describes any run
                                        ' of digits, * and #. For example, "0312#" fits it, but
                                        ' "E-0312" and "03-12" do not, since letters and hyphens
                                        ' are outside its set.
                                        objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber.FormatPattern.Add("([0-9*#])*")
                                    Else
                                        objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber.FormatPattern.Clear()
                                        ' Without prefix/suffix use, the pattern allows an
                                        ' optional leading "E-", then digits, P, *, # and hyphens,
                                        ' at most one T, then more of the same characters. For
                                        ' example, "E-03-1234T56" fits as "E-", "03-1234", "T",
                                        ' "56".
                                        objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber.FormatPattern.Add("(E-)?[0-9P*#-]*[T]?[0-9P*#-]*")
                                    End If

                                    ' The pattern set just above takes effect here. The phone
                                    ' number is the only Fax destination item checked in this
                                    ' section; the other fax settings are checked in the
                                    ' FaxConfiguration block further down.
                                    If chkDefineItem(.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber) = False Then
                                        Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_FaxMode_PhoneNumber
                                        Return False
                                    End If
                                End With
                            ' Ifax, Abbr, GroupAbbr and SipFax destinations each check a single
                            ' item. A SipFax number is checked against its own definition item,
                            ' which the IsPrefixSuffix switch above never touches.
                            Case "Ifax"
                                If chkDefineItem(.IfaxMode.ToInfo, objDefObject.SendConfiguration.AddressInfo.IfaxMode.ToInfo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_IfaxMode_ToInfo
                                    Return False
                                End If
                            ' An Abbr destination refers to another abbreviated number. It is
                            ' checked against the definition's AddressInfo.AbbrNo, apart from the
                            ' record's own AbbrNo checked at the top.
                            Case "Abbr"
                                If chkDefineItem(.AbbrNo, objDefObject.SendConfiguration.AddressInfo.AbbrNo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_AbbrNo
                                    Return False
                                End If
                            Case "GroupAbbr"
                                If chkDefineItem(.GroupAbbrNo, objDefObject.SendConfiguration.AddressInfo.GroupAbbrNo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_GroupAbbrNo
                                    Return False
                                End If
                            Case "SipFax"
                                If chkDefineItem(.SipFaxMode.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
                                    Return False
                                End If
                            ' An IP-address fax checks host then port. A host failure is reported
                            ' with the IpAddressFaxMode_Address constant.
                            Case "IPAddressFax"
                                If chkDefineItem(.IPAddressFaxMode.Host, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.Host) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_IpAddressFaxMode_Address
                                    Return False
                                End If
                                If chkDefineItem(.IPAddressFaxMode.PortNo, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
                                    Return False
                                End If
                            ' WebDAV checks user, password, folder, address, port, proxy and SSL
                            ' in that order. Unlike FTP, the password requirement comes from the
                            ' definition unchanged.
                            Case "WebDav"
                                If chkDefineItem(.WebDavMode.User, objDefObject.SendConfiguration.AddressInfo.WebDavMode.User) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_User
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Password, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Password) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_Password
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Folder, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Folder) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_Folder
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Address, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Address) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_Address
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.PortNo, objDefObject.SendConfiguration.AddressInfo.WebDavMode.PortNo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_PortNo
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Proxy, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Proxy) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_Proxy
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Ssl, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Ssl) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.SendConfiguration_AddressInfo_WebDavMode_Ssl
                                    Return False
                                End If
                            Case "UniversalSend"
                        End Select
                    End With
                End With
                ' Fax-specific settings are checked only for "Fax" and "Ifax" records; for any
                ' other SendMode this With block does nothing. Because the With now targets the
                ' record's FaxConfiguration, SendMode has to be read through objCheckObject in
                ' full.
                With .FaxConfiguration
                    ' Common fax settings are checked in this order: capability, line auto info,
                    ' line, overseas, ECM, V34Modem, in/out side, number of originals, check.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                        With .FaxCommonMode
                            If chkDefineItem(.FaxCapability, objDefObject.FaxConfiguration.FaxCommonMode.FaxCapability) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_FaxCapability
                                Return False
                            End If
                            With .CommLine
                                If chkDefineItem(.AutoInfo, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
                                    Return False
                                End If
                                ' The line is checked only when it is not "None". A CommLine of
                                ' "None" skips the definition check entirely, while any other
                                ' value, even an empty string, goes to chkDefineItem. Here
                                ' .CommLine is the value held in the record's CommLine object, and
                                ' it is checked against the definition's Line item.
                                If .CommLine <> "None" AndAlso chkDefineItem(.CommLine, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.Line) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_CommLine_Line
                                    Return False
                                End If
                            End With
                            If chkDefineItem(.Overseas, objDefObject.FaxConfiguration.FaxCommonMode.Overseas) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_Overseas
                                Return False
                            End If
                            If chkDefineItem(.Ecm, objDefObject.FaxConfiguration.FaxCommonMode.Ecm) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_Ecm
                                Return False
                            End If
                            If chkDefineItem(.V34Modem, objDefObject.FaxConfiguration.FaxCommonMode.V34Modem) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_V34Modem
                                Return False
                            End If
                            With .InOutSide
                                ' Enable and Side are checked one after the other; Side is checked
                                ' whatever Enable holds.
                                If chkDefineItem(.Enable, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Enable) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_InOutSide_Enable
                                    Return False
                                End If
                                If chkDefineItem(.Side, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Side) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_InOutSide_Side
                                    Return False
                                End If
                            End With
                            'Delete 20140805
                            'OutputPaperSize item have been deleted, so add new item NumberOfOriginal and Check value and except output Paper Size as the below.
                            If chkDefineItem(.NumberOfOriginal, objDefObject.FaxConfiguration.FaxCommonMode.NumberOfOriginal) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_NumberOfOriginal
                                Return False
                            End If
                            ' Check is the last common fax item, so a record reaching here with a
                            ' valid Check has passed every fax common setting.
                            If chkDefineItem(.Check, objDefObject.FaxConfiguration.FaxCommonMode.Check) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_FaxCommonMode_Check
                                Return False
                            End If
                        End With
                    End If
                    ' This is a separate If rather than an ElseIf, but SendMode holds one value,
                    ' so at most one of the two fax blocks runs. For Ifax the capability is
                    ' checked first, then five resolutions, three widths and four compression
                    ' items.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Ifax" Then
                        With .IfaxMode.Capability
                            If chkDefineItem(.IfaxCapability, objDefObject.FaxConfiguration.IfaxMode.Capability.IfaxCapability) = False Then
                                Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_IfaxCapability
                                Return False
                            End If
                            ' Each resolution flag is checked on its own; none depends on
                            ' IfaxCapability or on the other flags.
                            With .ResolutionCapability
                                If chkDefineItem(.Resol200_100, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
                                    Return False
                                End If
                                If chkDefineItem(.Resol200_200, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
                                    Return False
                                End If
                                If chkDefineItem(.Resol300_300, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
                                    Return False
                                End If
                                If chkDefineItem(.Resol400_400, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
                                    Return False
                                End If
                                If chkDefineItem(.Resol600_600, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
                                    Return False
                                End If
                            End With
                            With .PaperCapability
                                If chkDefineItem(.FaxOriginalWidth1, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1) = False Then
                                    ' All three width items set the same FaxOriginalWidthA4
                                    ' constant, so after a failure here ErrorItem_ABBR holds that
                                    ' constant whichever of the three widths failed.
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                    Return False
                                End If
                                If chkDefineItem(.FaxOriginalWidth2, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                    Return False
                                End If
                                If chkDefineItem(.FaxOriginalWidth3, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                    Return False
                                End If
                            End With
                            ' The four compression items are checked one by one in the order Mh,
                            ' Mr, Mmr, Jbig, and the first failing one is reported.
                            With .Compression
                                If chkDefineItem(.Mh, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mh) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_Compression_Mh
                                    Return False
                                End If
                                If chkDefineItem(.Mr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mr) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_Compression_Mr
                                    Return False
                                End If
                                If chkDefineItem(.Mmr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mmr) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_Compression_Mmr
                                    Return False
                                End If
                                If chkDefineItem(.Jbig, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Jbig) = False Then
                                    Validater.ErrorItem_ABBR = constDefine.FaxConfiguration_IfaxMode_Capability_Compression_Jbig
                                    Return False
                                End If
                            End With
                        End With
                    End If
                End With
            End With
            ' Reached only when every check applied to this record's SendMode passed.
            ' ErrorItem_ABBR is not cleared here, so it keeps whatever it held before the call,
            ' and callers should read it only after a False result.
            Return True
        End Function
    End Class
End Namespace
