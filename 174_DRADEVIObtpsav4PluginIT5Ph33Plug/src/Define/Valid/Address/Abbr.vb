' Checks one address-book entry (an abbreviated-dial record read from a device) field by field
' against a definition object that holds one rule item per field, using the inherited
' chkDefineItem. The walk goes through the entry's general fields, its send configuration and, for
' fax and internet-fax entries, its fax configuration. The value of AddressInfo.SendMode picks
' which mode-specific sub-block is checked. The first field that fails stops the walk: its
' identifying constant is stored in the shared Validater.ErrorItem_ABBR and False is returned. For
' FTP and fax entries the definition object is adjusted during the call, so the same definition
' instance reacts to each entry's own values.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check

Namespace Define.Valid.Address
    ''' <summary>
    ''' Adds no state of its own; it only has the shared Valid function and reuses chkDefineItem
    ''' from CommonCheck for each field.
    ''' </summary>
    Public Class Abbr : Inherits CommonCheck
        ''' <summary>
        ''' objCheckObject is the entry being checked and objDefObject supplies the matching rule
        ''' item for every field. IsPrefixSuffix chooses which phone-number pattern applies to fax
        ''' entries. Returns True only when every check reached along the path passes. On the first
        ''' failure it returns False with the failing field's constant left in
        ''' Validater.ErrorItem_ABBR.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObjectV67.Device.Address.CAbbr, ByVal objDefObject As Objects.Address.CAbbr, ByVal IsPrefixSuffix As Boolean) As Boolean
            With objCheckObject
                ' The order of these checks sets which field is reported: with both AbbrNo and
                ' Name invalid, only AbbrNo is named, because the function returns before Name is
                ' looked at.
                If Not chkDefineItem(.AbbrNo, objDefObject.AbbrNo) Then
                    ' ErrorItem_ABBR is only written on failure and never cleared here, so after a
                    ' True result it may still hold a constant from an earlier call; read it only
                    ' after False.
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
                    Return False
                End If
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.Name
                    Return False
                End If
                If Not chkDefineItem(.Furigana, objDefObject.Furigana) Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.Furigana
                    Return False
                End If
                If Not chkDefineItem(.SearchKey, objDefObject.SearchKey) Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SearchKey
                    Return False
                End If
                If Not chkDefineItem(.WellUse, objDefObject.WellUse) Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.WellUse
                    Return False
                End If
                ' Inside nested With blocks a leading dot binds to the innermost object, so
                ' .SendGroup here is objCheckObject.SendConfiguration.SendGroup. The definition
                ' side has to be spelled out in full each time.
                With .SendConfiguration
                    If Not chkDefineItem(.SendGroup, objDefObject.SendConfiguration.SendGroup) Then
                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_SendGroup
                        Return False
                    End If
                    ' The notification settings and the mail subject and body numbers below are
                    ' checked for every entry, whatever its send mode.
                    With .NotificationMode
                        If Not chkDefineItem(.Notification, objDefObject.SendConfiguration.NotificationMode.Notification) Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_NotificationMode_Notification
                            Return False
                        End If
                        ' This EmailMode is the one under NotificationMode and is distinct from
                        ' AddressInfo.EmailMode, which is checked only for "Email" entries.
                        With .EmailMode
                            If Not chkDefineItem(.ToInfo, objDefObject.SendConfiguration.NotificationMode.EmailMode.ToInfo) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_NotificationMode_EmailMode_ToInfo
                                Return False
                            End If
                        End With
                    End With
                    With .EmailInfo
                        If Not chkDefineItem(.SubjectNo, objDefObject.SendConfiguration.EmailInfo.SubjectNo) Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_EmailInfo_SubjectNo
                            Return False
                        End If
                        If Not chkDefineItem(.ContentsNo, objDefObject.SendConfiguration.EmailInfo.ContentsNo) Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_EmailInfo_ContentsNo
                            Return False
                        End If
                    End With
                    With .AddressInfo
                        ' SendMode passes its own rule before the Select below branches on it, so
                        ' the branch is picked from a value that has already been accepted.
                        If Not chkDefineItem(.SendMode, objDefObject.SendConfiguration.AddressInfo.SendMode) Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Return False
                        End If
                        ' Each Case checks only the sub-block for that destination type, so fields
                        ' of inactive modes are never checked. A value matching no Case is passed
                        ' without further checks here. Under the default binary comparison, the
                        ' match is case-sensitive.
                        Select Case .SendMode
                            ' A "None" destination has no mode-specific fields, so nothing more is
                            ' checked for it.
                            Case "None"
                            Case "Email"
                                ' Checks the recipient of an e-mail destination against the
                                ' AddressInfo e-mail rule.
                                With .EmailMode
                                    If Not chkDefineItem(.ToInfo, objDefObject.SendConfiguration.AddressInfo.EmailMode.ToInfo) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_EmailMode_ToInfo
                                        Return False
                                    End If
                                End With
                            Case "Ftp"
                                ' FTP fields are checked in a fixed order: address, folder, port,
                                ' anonymous flag, user, password, proxy, passive. Anonymous must
                                ' pass before its value is used to decide whether a password is
                                ' needed.
                                With .FtpServerMode
                                    If Not chkDefineItem(.Address, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Address) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Address
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Folder) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Folder
                                        Return False
                                    End If
                                    If Not chkDefineItem(.PortNo, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Anonymous, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Anonymous) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Anonymous
                                        Return False
                                    End If
                                    If Not chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.User) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_User
                                        Return False
                                    End If
                                    ' Keeps the definition's own Necessary setting so it can be
                                    ' put back after this entry's password check. Without this,
                                    ' the value forced for one entry would carry over to the next
                                    ' entry checked with the same definition object.
                                    Dim BKNecessary As Boolean = objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary
                                    ' The comparison ignores case: "true", "True" or "TRUE" makes
                                    ' the password optional, while "false", any other text or an
                                    ' empty value makes it required. Visual Basic treats Nothing
                                    ' as equal to "", so the first test also keeps ToUpper from
                                    ' being called on Nothing.
                                    If .Anonymous <> "" AndAlso .Anonymous.ToUpper = "true".ToUpper Then
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = False
                                    Else
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = True
                                    End If
                                    ' The password is checked against the definition with the
                                    ' Necessary value just set. For example, Anonymous "TRUE" with
                                    ' an empty password is checked with Necessary False.
                                    If Not chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Password
                                        ' Restores the saved setting before the early return, so
                                        ' the definition is left as it was found even when the
                                        ' check fails.
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = BKNecessary
                                        Return False
                                    End If
                                    ' Restored on the success path too, before the proxy and
                                    ' passive checks, so they and any later call see the original
                                    ' setting.
                                    objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = BKNecessary
                                    If Not chkDefineItem(.Proxy, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Proxy) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Proxy
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Passive, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Passive) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Passive
                                        Return False
                                    End If
                                End With
                            ' SMB destinations are checked in the order host, user, password,
                            ' folder.
                            Case "Smb"
                                With .SmbMode
                                    If Not chkDefineItem(.Host, objDefObject.SendConfiguration.AddressInfo.SmbMode.Host) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Host
                                        Return False
                                    End If
                                    If Not chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.SmbMode.User) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_User
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.SmbMode.Password) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Password
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.SmbMode.Folder) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Folder
                                        Return False
                                    End If
                                End With
                            Case "Box"
                                With .BoxMode
                                    If Not chkDefineItem(.Name, objDefObject.SendConfiguration.AddressInfo.BoxMode.Name) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Name
                                        Return False
                                    End If
                                    ' This rule is applied directly instead of through
                                    ' chkDefineItem. A password that is empty or only whitespace
                                    ' fails only when both IsGenFormatAutoCnv and IsSmbEncryption
                                    ' are set. With either flag off, a blank password passes here.
                                    If .IsGenFormatAutoCnv AndAlso .IsSmbEncryption AndAlso
                                        (String.Empty.Equals(Trim(.Password)) Or
                                            "".Equals(Trim(.Password))) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Password
                                        Return False
                                    End If
                                    ' BoxID is checked only after the name and the conditional
                                    ' password rule have passed.
                                    If Not chkDefineItem(.BoxID, objDefObject.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_BoxID
                                        Return False
                                    End If
                                End With
                            Case "Fax"
                                With .FaxMode
                                    ' The definition's FormatPattern list is emptied and refilled
                                    ' on every fax entry, so exactly one pattern is in force for
                                    ' the check below. It stays in the definition object after the
                                    ' call.
                                    If IsPrefixSuffix Then
                                        With objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber.FormatPattern
                                            .Clear()
                                            ' With prefix/suffix handling the pattern admits only
                                            ' digits, '*' and '#'. For example, "0312*#" fits the
                                            ' pattern, while "03-12" does not because of the
                                            ' hyphen.
                                            .Add("([0-9*#])*")
                                        End With
                                    Else
                                        With objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber.FormatPattern
                                            .Clear()
                                            ' Without prefix/suffix handling the pattern also
                                            ' admits 'P' and '-', an optional leading "E-", and
                                            ' one optional 'T' between two runs of those
                                            ' characters. For example, "E-03-1234T56" fits this
                                            ' pattern.
                                            .Add("(E-)?[0-9P*#-]*[T]?[0-9P*#-]*")
                                        End With
                                    End If
                                    ' The phone number is checked against the pattern chosen just
                                    ' above, so the same number can pass or fail depending on
                                    ' IsPrefixSuffix.
                                    If Not chkDefineItem(.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FaxMode_PhoneNumber
                                        Return False
                                    End If
                                End With
                            Case "Ifax"
                                With .IfaxMode
                                    If Not chkDefineItem(.ToInfo, objDefObject.SendConfiguration.AddressInfo.IfaxMode.ToInfo) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IfaxMode_ToInfo
                                        Return False
                                    End If
                                End With
                            ' For an "Abbr" destination only the referenced entry number is
                            ' checked. No mode sub-block is involved.
                            Case "Abbr"
                                If Not chkDefineItem(.AbbrNo, objDefObject.SendConfiguration.AddressInfo.AbbrNo) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_AbbrNo
                                    Return False
                                End If
                            ' For a "GroupAbbr" destination only the referenced group number is
                            ' checked.
                            Case "GroupAbbr"
                                If Not chkDefineItem(.GroupAbbrNo, objDefObject.SendConfiguration.AddressInfo.GroupAbbrNo) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_GroupAbbrNo
                                    Return False
                                End If
                            ' These last modes use full member paths instead of With blocks, but
                            ' the dot still binds to AddressInfo from the enclosing With.
                            Case "SipFax"
                                If Not chkDefineItem(.SipFaxMode.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
                                    Return False
                                End If
                            ' Host is checked first and its failure is reported with the address
                            ' constant, then the port.
                            Case "IPAddressFax"
                                If Not chkDefineItem(.IPAddressFaxMode.Host, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.Host) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_Address
                                    Return False
                                End If
                                If Not chkDefineItem(.IPAddressFaxMode.PortNo, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
                                    Return False
                                End If
                            ' WebDAV fields are checked in the order user, password, folder,
                            ' address, port, proxy, SSL. The first failing field in that order is
                            ' the one reported.
                            Case "WebDav"
                                If Not chkDefineItem(.WebDavMode.User, objDefObject.SendConfiguration.AddressInfo.WebDavMode.User) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_User
                                    Return False
                                End If
                                If Not chkDefineItem(.WebDavMode.Password, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Password) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Password
                                    Return False
                                End If
                                If Not chkDefineItem(.WebDavMode.Folder, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Folder) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Folder
                                    Return False
                                End If
                                If Not chkDefineItem(.WebDavMode.Address, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Address) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Address
                                    Return False
                                End If
                                If Not chkDefineItem(.WebDavMode.PortNo, objDefObject.SendConfiguration.AddressInfo.WebDavMode.PortNo) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_PortNo
                                    Return False
                                End If
                                If Not chkDefineItem(.WebDavMode.Proxy, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Proxy) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Proxy
                                    Return False
                                End If
                                If Not chkDefineItem(.WebDavMode.Ssl, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Ssl) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Ssl
                                    Return False
                                End If
                            ' A "UniversalSend" destination has no mode-specific checks and falls
                            ' through to the fax configuration part.
                            Case "UniversalSend"

                        End Select
                    End With
                End With
                ' The fax configuration is reached only after all send-configuration checks have
                ' passed.
                With .FaxConfiguration
                    ' objCheckObject is named in full because a leading dot here would bind to
                    ' FaxConfiguration. Fax common settings are checked only for "Fax" entries and
                    ' are ignored for every other send mode.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                        With .FaxCommonMode
                            If Not chkDefineItem(.FaxCapability, objDefObject.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_FaxCapability
                                Return False
                            End If
                            With .CommLine
                                ' The automatic line information is checked before the line
                                ' itself.
                                If Not chkDefineItem(.AutoInfo, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
                                    Return False
                                End If
                                ' The inner .CommLine is the line value inside the CommLine block.
                                ' When it equals "None", AndAlso skips its rule check, so that
                                ' value is accepted without chkDefineItem being called.
                                If .CommLine <> "None" AndAlso
                                    Not chkDefineItem(.CommLine, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.Line) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_Line
                                    Return False
                                End If
                            End With
                            ' The overseas, ECM and V.34 modem settings are checked one after
                            ' another, with the first failure ending the walk.
                            If Not chkDefineItem(.Overseas, objDefObject.FaxConfiguration.FaxCommonMode.Overseas) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Overseas
                                Return False
                            End If
                            If Not chkDefineItem(.Ecm, objDefObject.FaxConfiguration.FaxCommonMode.Ecm) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Ecm
                                Return False
                            End If
                            If Not chkDefineItem(.V34Modem, objDefObject.FaxConfiguration.FaxCommonMode.V34Modem) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_V34Modem
                                Return False
                            End If
                            ' The in/out-side enable flag is checked before the side value.
                            With .InOutSide
                                If Not chkDefineItem(.Enable, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_InOutSide_Enable
                                    Return False
                                End If
                                If Not chkDefineItem(.Side, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Side) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_InOutSide_Side
                                    Return False
                                End If
                            End With
                            ' The original-count and check settings come last for fax entries, so
                            ' they are reached only when every earlier fax setting passed.
                            If Not chkDefineItem(.NumberOfOriginal, objDefObject.FaxConfiguration.FaxCommonMode.NumberOfOriginal) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_NumberOfOriginal
                                Return False
                            End If
                            If Not chkDefineItem(.Check, objDefObject.FaxConfiguration.FaxCommonMode.Check) Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Check
                                Return False
                            End If
                        End With
                    End If
                    ' Internet-fax capabilities are checked only for "Ifax" entries. This and the
                    ' "Fax" block exclude each other, so at most one of them runs.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Ifax" Then
                        With .IfaxMode
                            With .Capability
                                If Not chkDefineItem(.IfaxCapability, objDefObject.FaxConfiguration.IfaxMode.Capability.IfaxCapability) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_IfaxCapability
                                    Return False
                                End If
                                ' Each resolution flag is checked on its own, from 200x100 up to
                                ' 600x600, in that order.
                                With .ResolutionCapability
                                    If Not chkDefineItem(.Resol200_100, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Resol200_200, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Resol300_300, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Resol400_400, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Resol600_600, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
                                        Return False
                                    End If
                                End With
                                With .PaperCapability
                                    ' All three width checks report the same error constant, so
                                    ' after a failure ErrorItem_ABBR alone does not show which of
                                    ' the three widths failed.
                                    If Not chkDefineItem(.FaxOriginalWidth1, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return False
                                    End If
                                    If Not chkDefineItem(.FaxOriginalWidth2, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return False
                                    End If
                                    If Not chkDefineItem(.FaxOriginalWidth3, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return False
                                    End If
                                End With
                                ' Compression flags are checked in the order MH, MR, MMR, JBIG.
                                With .Compression
                                    If Not chkDefineItem(.Mh, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mh) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mh
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Mr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mr) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mr
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Mmr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mmr) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mmr
                                        Return False
                                    End If
                                    If Not chkDefineItem(.Jbig, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Jbig) Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Jbig
                                        Return False
                                    End If
                                End With
                            End With
                        End With
                    End If
                End With
            End With
            ' Reached only when no check along the chosen path returned early. ErrorItem_ABBR is
            ' not written on this path.
            Return True
        End Function
    End Class
End Namespace
