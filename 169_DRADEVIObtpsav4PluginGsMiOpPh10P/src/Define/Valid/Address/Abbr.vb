Namespace Define.Valid.Address
    ''' <summary>
    ''' The class declares no fields. Its result reaches callers only through the Boolean return
    ''' value and the shared Validater.ErrorItem_ABBR.
    ''' </summary>
    Public Class Abbr
        Inherits Check.CommonCheck
        ''' <summary>
        ''' Returns True only when every check that applies to the object's SendMode passes. On
        ''' False, ErrorItem_ABBR names the first failing field. On True it is not written at all,
        ''' so a caller reading it after a successful call sees whatever an earlier call left there.
        ''' objDefObject is read throughout and modified only during the FTP password step.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObjectV345.Device.Address.CAbbr, ByVal objDefObject As Objects.Address.CAbbr) As Boolean

            With objCheckObject
                ' The top-level fields are checked in the order AbbrNo, Name, SearchKey, WellUse.
                ' When several are bad, only the earliest is reported. For example, if both Name
                ' and WellUse fail, ErrorItem_ABBR becomes ABBR.Name and WellUse is never
                ' examined. Reordering these blocks changes which error callers see.
                If chkDefineItem(.AbbrNo, objDefObject.AbbrNo) = False Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
                    Return False
                End If
                If chkDefineItem(.Name, objDefObject.Name) = False Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.Name
                    Return False
                End If
                If chkDefineItem(.SearchKey, objDefObject.SearchKey) = False Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SearchKey
                    Return False
                End If
                If chkDefineItem(.WellUse, objDefObject.WellUse) = False Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.WellUse
                    Return False
                End If

                'ﾊﾟﾗﾒｰﾀ情報
                With .SendConfiguration
                    ' The nested With blocks follow the check object's tree only. Every
                    ' definition-side path is therefore spelled out in full from objDefObject, and
                    ' both sides must name the same member for a comparison to line up.
                    If chkDefineItem(.SendGroup, objDefObject.SendConfiguration.SendGroup) = False Then
                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_SendGroup
                        Return False
                    End If
                    With .NotificationMode
                        If chkDefineItem(.Notification, objDefObject.SendConfiguration.NotificationMode.Notification) = False Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_NotificationMode_Notification
                            Return False
                        End If
                        With .EmailMode
                            ' NotificationMode.EmailMode.ToInfo is checked whatever Notification
                            ' holds. This differs from the AddressInfo destinations below, which
                            ' are chosen by SendMode.
                            If chkDefineItem(.ToInfo, objDefObject.SendConfiguration.NotificationMode.EmailMode.ToInfo) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_NotificationMode_EmailMode_ToInfo
                                Return False
                            End If
                        End With
                    End With
                    With .EmailInfo
                        If chkDefineItem(.SubjectNo, objDefObject.SendConfiguration.EmailInfo.SubjectNo) = False Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_EmailInfo_SubjectNo
                            Return False
                        End If
                        If chkDefineItem(.ContentsNo, objDefObject.SendConfiguration.EmailInfo.ContentsNo) = False Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_EmailInfo_ContentsNo
                            Return False
                        End If
                    End With
                    With .AddressInfo
                        ' SendMode is checked against its definition before the Select below reads
                        ' it. A destination branch is therefore only taken for a SendMode value
                        ' that has already passed.
                        If chkDefineItem(.SendMode, objDefObject.SendConfiguration.AddressInfo.SendMode) = False Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Return False
                        End If
                        ' Each Case examines only the sub-object for its own destination, and the
                        ' other destinations' fields are ignored even if filled in. For example,
                        ' SendMode "Smb" checks Host, User, Password and Folder and never looks at
                        ' FtpServerMode. "None" and "UniversalSend" have empty branches. A value
                        ' matching no Case also skips every destination check and goes straight on
                        ' to the fax section.
                        Select Case .SendMode
                            Case "None"
                            Case "Email"
                                With .EmailMode
                                    If chkDefineItem(.ToInfo, objDefObject.SendConfiguration.AddressInfo.EmailMode.ToInfo) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_EmailMode_ToInfo
                                        Return False
                                    End If
                                End With
                            Case "Ftp"
                                With .FtpServerMode
                                    If chkDefineItem(.Address, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Address) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Address
                                        Return False
                                    End If
                                    If chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Folder) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Folder
                                        Return False
                                    End If
                                    If chkDefineItem(.PortNo, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                                        Return False
                                    End If
                                    If chkDefineItem(.Anonymous, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Anonymous) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Anonymous
                                        Return False
                                    End If
                                    If chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.User) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_User
                                        Return False
                                    End If
                                    ' The definition's Password.Necessary flag is overridden for
                                    ' this one check only. The original value is saved here so it
                                    ' can be written back after the password check, pass or fail.
                                    Dim blnNecessary As Boolean
                                    blnNecessary = objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary
                                    ' Anonymous is compared case-insensitively by upper-casing
                                    ' both sides. "true", "True" and "TRUE" set Necessary to
                                    ' False, while any other text, such as "1" or "yes", sets it
                                    ' to True. The <> "" test short-circuits before ToUpper. In
                                    ' Visual Basic a Nothing string compares equal to "", so a
                                    ' Nothing Anonymous also takes the Else branch without ToUpper
                                    ' being called.
                                    If .Anonymous <> "" AndAlso .Anonymous.ToUpper = "true".ToUpper Then
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = False
                                    Else
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = True
                                    End If
                                    ' The adjusted Necessary flag is in effect for this single
                                    ' chkDefineItem call only. Here the flag comes from the check
                                    ' object's Anonymous value, not from what the definition held
                                    ' on entry.
                                    If chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Password
                                        ' The saved value is written back before returning. This
                                        ' way a failure here still leaves Password.Necessary as it
                                        ' was when the function was entered, matching the success
                                        ' path just after the End If.
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = blnNecessary
                                        Return False
                                    End If
                                    objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = blnNecessary
                                    ' Proxy and Passive are checked after the restore, so they run
                                    ' against the definition exactly as it was on entry.
                                    If chkDefineItem(.Proxy, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Proxy) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Proxy
                                        Return False
                                    End If
                                    If chkDefineItem(.Passive, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Passive) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Passive
                                        Return False
                                    End If
                                End With
                            Case "Smb"
                                With .SmbMode
                                    ' Unlike the FTP branch, the SMB password is compared using
                                    ' the definition's Password settings as they stand, with no
                                    ' adjustment based on another field.
                                    If chkDefineItem(.Host, objDefObject.SendConfiguration.AddressInfo.SmbMode.Host) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Host
                                        Return False
                                    End If
                                    If chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.SmbMode.User) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_User
                                        Return False
                                    End If
                                    If chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.SmbMode.Password) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Password
                                        Return False
                                    End If
                                    If chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.SmbMode.Folder) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Folder
                                        Return False
                                    End If
                                End With
                            Case "Box"
                                With .BoxMode
                                    ' A Box destination is checked on Name first, then BoxID. A
                                    ' failure on either reports its own constant.
                                    If chkDefineItem(.Name, objDefObject.SendConfiguration.AddressInfo.BoxMode.Name) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Name
                                        Return False
                                    End If
                                    If chkDefineItem(.BoxID, objDefObject.SendConfiguration.AddressInfo.BoxMode.BoxID) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_BoxID
                                        Return False
                                    End If
                                End With
                            Case "Fax"
                                With .FaxMode
                                    ' A Fax destination checks only PhoneNumber here. The rest of
                                    ' the fax settings are checked in the FaxConfiguration section
                                    ' further down, which also keys off SendMode "Fax".
                                    If chkDefineItem(.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FaxMode_PhoneNumber
                                        Return False
                                    End If
                                End With
                            Case "Ifax"
                                With .IfaxMode
                                    ' Ifax checks only ToInfo here. Its capability settings are
                                    ' checked later in FaxConfiguration.IfaxMode.
                                    If chkDefineItem(.ToInfo, objDefObject.SendConfiguration.AddressInfo.IfaxMode.ToInfo) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IfaxMode_ToInfo
                                        Return False
                                    End If
                                End With
                            Case "Abbr"
                                ' AddressInfo.AbbrNo is a separate field from the top-level AbbrNo
                                ' checked at the start of the function, and it reports its own
                                ' constant.
                                If chkDefineItem(.AbbrNo, objDefObject.SendConfiguration.AddressInfo.AbbrNo) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_AbbrNo
                                    Return False
                                End If
                            Case "GroupAbbr"
                                ' In the same way, GroupAbbrNo is examined only when SendMode is
                                ' "GroupAbbr".
                                If chkDefineItem(.GroupAbbrNo, objDefObject.SendConfiguration.AddressInfo.GroupAbbrNo) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_GroupAbbrNo
                                    Return False
                                End If
                            Case "SipFax"
                                ' The SipFax, IPAddressFax and WebDav branches reach their
                                ' sub-objects by a path off AddressInfo rather than by a nested
                                ' With. The comparison is the same either way. SipFax checks
                                ' PhoneNumber alone.
                                If chkDefineItem(.SipFaxMode.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
                                    Return False
                                End If
                            Case "IPAddressFax"
                                If chkDefineItem(.IPAddressFaxMode.Host, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.Host) = False Then
                                    ' The Host check reports the IpAddressFaxMode_Address
                                    ' constant, not one named after Host. Anything that maps these
                                    ' constants to messages sees this field under that name.
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_Address
                                    Return False
                                End If
                                If chkDefineItem(.IPAddressFaxMode.PortNo, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
                                    Return False
                                End If
                            Case "WebDav"
                                ' WebDav is checked in the order User, Password, Folder, Address,
                                ' PortNo, Proxy, Ssl. As with SMB, its Password uses the
                                ' definition's settings unchanged.
                                If chkDefineItem(.WebDavMode.User, objDefObject.SendConfiguration.AddressInfo.WebDavMode.User) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_User
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Password, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Password) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Password
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Folder, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Folder) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Folder
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Address, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Address) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Address
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.PortNo, objDefObject.SendConfiguration.AddressInfo.WebDavMode.PortNo) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_PortNo
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Proxy, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Proxy) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Proxy
                                    Return False
                                End If
                                If chkDefineItem(.WebDavMode.Ssl, objDefObject.SendConfiguration.AddressInfo.WebDavMode.Ssl) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_WebDavMode_Ssl
                                    Return False
                                End If
                            ' UniversalSend, like None, adds no destination checks.
                            Case "UniversalSend"
                        End Select
                    End With
                End With

                'Faxﾊﾟﾗﾒｰﾀ情報
                With .FaxConfiguration
                    ' Inside With .FaxConfiguration a leading dot would refer to FaxConfiguration,
                    ' so SendMode is read through the full objCheckObject path. The common fax
                    ' settings are checked only when SendMode is exactly "Fax". SipFax and
                    ' IPAddressFax destinations do not enter this block.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                        With .FaxCommonMode
                            ' The common fax settings are checked in the order FaxCapability,
                            ' CommLine (AutoInfo, Line), Overseas, Ecm, V34Modem, InOutSide
                            ' (Enable, Side), NumberOfOriginal, Check.
                            If chkDefineItem(.FaxCapability, objDefObject.FaxConfiguration.FaxCommonMode.FaxCapability) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_FaxCapability
                                Return False
                            End If
                            With .CommLine
                                If chkDefineItem(.AutoInfo, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
                                    Return False
                                End If
                                If chkDefineItem(.Line, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.Line) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_Line
                                    Return False
                                End If
                            End With
                            ' The CommLine pair is checked before Overseas, so a bad Line value is
                            ' reported even when Overseas would also fail.
                            If chkDefineItem(.Overseas, objDefObject.FaxConfiguration.FaxCommonMode.Overseas) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Overseas
                                Return False
                            End If
                            If chkDefineItem(.Ecm, objDefObject.FaxConfiguration.FaxCommonMode.Ecm) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Ecm
                                Return False
                            End If
                            If chkDefineItem(.V34Modem, objDefObject.FaxConfiguration.FaxCommonMode.V34Modem) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_V34Modem
                                Return False
                            End If
                            ' The Enable and Side checks each run whatever the other holds.
                            With .InOutSide
                                If chkDefineItem(.Enable, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Enable) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_InOutSide_Enable
                                    Return False
                                End If
                                If chkDefineItem(.Side, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Side) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_InOutSide_Side
                                    Return False
                                End If
                            End With
                            If chkDefineItem(.NumberOfOriginal, objDefObject.FaxConfiguration.FaxCommonMode.NumberOfOriginal) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_NumberOfOriginal
                                Return False
                            End If
                            If chkDefineItem(.Check, objDefObject.FaxConfiguration.FaxCommonMode.Check) = False Then
                                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Check
                                Return False
                            End If
                        End With
                    End If
                    ' The Fax and Ifax conditions cannot both be true, so at most one of the two
                    ' fax sub-blocks runs per call. For any other SendMode the whole
                    ' FaxConfiguration section adds no checks. With SendMode "Email", for example,
                    ' control goes from the ToInfo check straight to Return True.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Ifax" Then
                        With .IfaxMode
                            With .Capability
                                ' IfaxCapability is checked first, then the resolution flags,
                                ' paper widths and compression flags, in that order.
                                If chkDefineItem(.IfaxCapability, objDefObject.FaxConfiguration.IfaxMode.Capability.IfaxCapability) = False Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_IfaxCapability
                                    Return False
                                End If
                                'Fax Document Resolution
                                With .ResolutionCapability
                                    ' The five resolution flags are checked from Resol200_100 up
                                    ' to Resol600_600. The first failing one is the one reported.
                                    If chkDefineItem(.Resol200_100, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
                                        Return False
                                    End If
                                    If chkDefineItem(.Resol200_200, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
                                        Return False
                                    End If
                                    If chkDefineItem(.Resol300_300, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
                                        Return False
                                    End If
                                    If chkDefineItem(.Resol400_400, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
                                        Return False
                                    End If
                                    If chkDefineItem(.Resol600_600, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
                                        Return False
                                    End If
                                End With
                                'Fax Original Paper Size
                                With .PaperCapability
                                    ' FaxOriginalWidth1, FaxOriginalWidth2 and FaxOriginalWidth3
                                    ' all report the same FaxOriginalWidthA4 constant.
                                    ' ErrorItem_ABBR therefore does not tell a caller which of the
                                    ' three widths failed.
                                    If chkDefineItem(.FaxOriginalWidth1, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return False
                                    End If
                                    If chkDefineItem(.FaxOriginalWidth2, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return False
                                    End If
                                    If chkDefineItem(.FaxOriginalWidth3, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return False
                                    End If
                                End With
                                'Fax Compression
                                With .Compression
                                    ' The compression flags are checked in the order Mh, Mr, Mmr,
                                    ' Jbig. They are the last checks on the Ifax path.
                                    If chkDefineItem(.Mh, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mh) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mh
                                        Return False
                                    End If
                                    If chkDefineItem(.Mr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mr) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mr
                                        Return False
                                    End If
                                    If chkDefineItem(.Mmr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mmr) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mmr
                                        Return False
                                    End If
                                    If chkDefineItem(.Jbig, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Jbig) = False Then
                                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Jbig
                                        Return False
                                    End If
                                End With
                            End With
                        End With
                    End If
                End With
            End With

            ' This line is reached only when no applicable check returned False. ErrorItem_ABBR is
            ' not assigned on this path, and the definition's Password.Necessary flag holds its
            ' entry value here.
            Return True
        End Function

    End Class
End Namespace
