' Trims V62 address-book entries and authentication settings so that only the parts a given device
' version accepts remain, judged by the Major and Minor numbers of an ExVersion. UpdateAbbr and
' UpdateProgramKey share one pattern: take a Copy() of the entry, set every send and fax sub-mode
' to Nothing, then restore from that copy only the parts that match the entry's SendMode;
' UpdateProgramKey also pares its job, scan and print settings through the reflection helper
' clearSubObject. The two IsFaxAddress overloads decide which entries count as fax destinations.
' For Abbr and GroupAbbr program keys, that decision rests on number lists the caller passes in,
' which must use the same Convert.ToInt32(...).ToString() form that UpdateGroup builds internally.
' UpdateAuth may switch off the public user, and UpdateAuthDeviceSetting resets sourceAuth's
' device authentication to "None" with empty card and biometric settings when targetAuth, the
' version or the card types enabled in oCanCard rule it out.
Imports System.Reflection
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace Utility
    ''' <summary>
    ''' All members are Shared and the class keeps no fields, so calls need no setup and can be made
    ''' in any order; each Update method changes the objects passed to it in place and returns
    ''' nothing.
    ''' </summary>
    Public Class CVersionConvertUtility
        ''' <summary>
        ''' Keeps only the address mode and fax sub-configuration that match the entry's own
        ''' SendMode, then drops the communication flag, target address type, send group and two fax
        ''' common fields. oapVersion is not read. Example: with SendMode "Fax", FaxMode,
        ''' FaxCommonMode and FaxSendMode come back from the backup, while EmailMode, IfaxMode and
        ''' NetworkFaxMode stay Nothing. With SendMode "Email", EmailMode is the only sub-mode left.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAbbr(ByVal target As DataObjectV62.Device.Address.CAbbr, ByVal oapVersion As ExVersion)
            ' Any exception is caught below and discarded. A Nothing SendConfiguration,
            ' AddressInfo or FaxConfiguration therefore stops the method partway through, with no
            ' signal to the caller, and target stays partly cleared.
            Try
                ' Every restore step below reads from this snapshot, so it has to be taken before
                ' the first field is cleared.
                Dim backupAbbr As DataObjectV62.Device.Address.CAbbr = target.Copy()

                ' Every address sub-mode is cleared first so that only the one chosen by the
                ' switch survives. SendMode itself is not in this list, and the switch reads it
                ' from target afterwards.
                target.SendConfiguration.AddressInfo.AbbrNo = Nothing
                target.SendConfiguration.AddressInfo.BoxMode = Nothing
                target.SendConfiguration.AddressInfo.EmailMode = Nothing
                target.SendConfiguration.AddressInfo.FaxMode = Nothing
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SmbMode = Nothing
                target.EnableCommunicationSetting = backupAbbr.EnableCommunicationSetting
                ' The four fax sub-configurations are cleared here; only fax-type modes restore
                ' some of them in the switch below.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                ' Notification settings and email info are dropped for every abbreviation entry,
                ' and this method never restores them.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing


                ' A SendMode that is "None", Nothing or not listed restores nothing, so the entry
                ' is left with no address sub-mode and no fax sub-configuration.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = backupAbbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = backupAbbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = backupAbbr.SendConfiguration.AddressInfo.BoxMode
                    ' Ifax gets its Ifax fax configuration and the common fax mode back, but
                    ' FaxSendMode stays Nothing here. UpdateProgramKey restores it for the same
                    ' mode.
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = backupAbbr.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = backupAbbr.FaxConfiguration.IfaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = backupAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    ' A plain fax entry needs both the common fax mode and the send mode.
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = backupAbbr.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = backupAbbr.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = backupAbbr.FaxConfiguration.FaxSendMode.Copy()
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = backupAbbr.SendConfiguration.AddressInfo.FtpServerMode
                    ' SipFax and IPAddressFax both restore the network fax mode along with the
                    ' common mode.
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = backupAbbr.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = backupAbbr.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = backupAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = backupAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = backupAbbr.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = backupAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    ' Abbr and GroupAbbr only point at other entries, so only the referenced
                    ' number is restored and no fax configuration.
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = backupAbbr.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = backupAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"

                End Select
                ' These three are cleared whatever the mode, after the switch has finished using
                ' the backup.
                target.EnableCommunicationSetting = Nothing
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing

                ' Non-fax modes leave FaxCommonMode Nothing, hence the guard. For the four fax
                ' modes, the restored common mode loses InOutSide and NumberOfOriginal.
                If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Sets SendGroup on each group. When Major is 3 or more, every group becomes "Send" and
        ''' referAbbrList is ignored. Below 3, a group becomes "Fax" with Model "Monochrome" if any
        ''' of its member numbers belongs to a fax-type entry in referAbbrList, and "Scan"
        ''' otherwise. Example: the entry numbered "5" has SendMode "Fax" and a group lists "5" and
        ''' "9", so that group becomes "Fax".
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV62.Device.Address.CGroupAbbrCollection, ByVal referAbbrList As DataObjectV62.Device.Address.CAbbrCollection, ByVal oapVersion As ExVersion)
            If oapVersion.Major >= 3 Then
                For Each target As DataObjectV62.Device.Address.CGroupAbbr In targetList
                    target.SendGroup = "Send"
                Next
            Else
                ' Fax entry numbers are stored as Convert.ToInt32(AbbrNo).ToString(), so "005" is
                ' stored as "5". The member strings in AbbrNoList are compared exactly as they are
                ' stored, so "005" in a group would not match.
                Dim faxAbbrList As New Specialized.StringCollection

                ' Uses the CAbbr overload, where only Fax, Ifax, SipFax and IPAddressFax modes
                ' count. A non-numeric AbbrNo on a fax entry makes Convert.ToInt32 throw, and
                ' since this method has no Try, the exception reaches the caller.
                For Each contact As DataObjectV62.Device.Address.CAbbr In referAbbrList
                    If IsFaxAddress(contact) Then
                        faxAbbrList.Add(Convert.ToInt32(contact.AbbrNo).ToString())
                    End If
                Next

                For Each groupAbbr As DataObjectV62.Device.Address.CGroupAbbr In targetList
                    Dim isFaxGroupExist As Boolean = False
                    ' The scan stops at the first member found in the fax list;
                    ' StringCollection.Contains matches whole strings exactly.
                    For Each abbr As String In groupAbbr.AbbrNoList
                        If faxAbbrList.Contains(abbr) Then
                            isFaxGroupExist = True
                            Exit For
                        End If
                    Next

                    ' Only fax groups have their Model overwritten; scan groups keep their
                    ' existing Model.
                    If isFaxGroupExist Then
                        groupAbbr.SendGroup = "Fax"
                        groupAbbr.Model = "Monochrome"
                    Else
                        groupAbbr.SendGroup = "Scan"
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Prunes a program key in the same snapshot-clear-restore way as UpdateAbbr, and then,
        ''' when scan settings are enabled and bSameDeviceSameOption is True, pares its job, scan
        ''' and print settings down to a fixed set of fields. Fax classification of Abbr and
        ''' GroupAbbr keys uses faxAbbrList and faxGroupList, which must hold numbers in
        ''' Convert.ToInt32(...).ToString() form. Finally SendGroup is set from the version.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV62.Device.Address.CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, ByVal faxGroupList As Specialized.StringCollection, ByVal oapVersion As ExVersion, ByVal bSameDeviceSameOption As Boolean)
            ' As in UpdateAbbr, any exception ends the method silently and leaves target partly
            ' converted; later steps such as the SendGroup assignment are then skipped.
            Try
                ' The snapshot that every restore below reads from; it must be taken before
                ' clearing starts.
                Dim backupProgramKey As DataObjectV62.Device.Address.CProgramKey = target.Copy()

                target.SendConfiguration.AddressInfo.AbbrNo = Nothing
                target.SendConfiguration.AddressInfo.BoxMode = Nothing
                target.SendConfiguration.AddressInfo.EmailMode = Nothing
                target.SendConfiguration.AddressInfo.FaxMode = Nothing
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SmbMode = Nothing
                ' Stores the Boolean as lowercase text: True.ToString() is "True", so ToLower()
                ' gives "true", and False gives "false".
                target.EnableCommunicationSetting = backupProgramKey.IsEnableCommunicationSetting.ToString().ToLower()
                ' Same conversion for the scan flag, which the block after the switch reads
                ' through IsEnableScanSetting.
                target.EnableScanSetting = backupProgramKey.IsEnableScanSetting.ToString().ToLower()
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing


                ' Compared with UpdateAbbr, program keys restore FaxSendMode for every fax-type
                ' mode. For Fax this depends on the communication flag, and Abbr and GroupAbbr
                ' keys that resolve to fax destinations also get fax settings.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = backupProgramKey.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = backupProgramKey.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = backupProgramKey.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = backupProgramKey.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = backupProgramKey.FaxConfiguration.IfaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = backupProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = backupProgramKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = backupProgramKey.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = backupProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        ' The flag is read before the FaxCapability check further down can force
                        ' it on. A backup whose FaxCapability is "true" therefore does not bring
                        ' FaxSendMode back here.
                        If target.IsEnableCommunicationSetting Then
                            target.FaxConfiguration.FaxSendMode = backupProgramKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = backupProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = backupProgramKey.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = backupProgramKey.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = backupProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = backupProgramKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = backupProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = backupProgramKey.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = backupProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = backupProgramKey.FaxConfiguration.FaxSendMode.Copy()
                    ' The number is restored before IsFaxAddress runs because that call reads
                    ' AbbrNo from target; with the order swapped it would test a cleared value.
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = backupProgramKey.SendConfiguration.AddressInfo.AbbrNo
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = backupProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = backupProgramKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    ' Same order rule as Abbr, but the restored GroupAbbrNo is looked up in
                    ' faxGroupList.
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = backupProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = backupProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = backupProgramKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "None"

                End Select

                ' This step runs after the mode switch and before the notification step. A backup
                ' whose FaxCapability is exactly "true" therefore restores NotificationMode and
                ' EmailInfo even when communication settings were off. A backup without
                ' FaxCommonMode skips this step.
                If backupProgramKey.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso "true".Equals(backupProgramKey.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                ' Notification and email info come back only while communication settings are on,
                ' including the case forced on just above. Otherwise they stay Nothing from the
                ' clearing step.
                If target.IsEnableCommunicationSetting Then
                    target.SendConfiguration.NotificationMode = backupProgramKey.SendConfiguration.NotificationMode.Copy()
                    target.SendConfiguration.EmailInfo = backupProgramKey.SendConfiguration.EmailInfo.Copy()
                End If

                ' Same trimming of the common fax mode as in UpdateAbbr; modes that left it
                ' Nothing skip this step.
                If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

                ' When the two devices do not match in this sense, scan settings are forced off,
                ' so the Else branch below drops job, print and scan configuration entirely.
                If Not bSameDeviceSameOption Then
                    target.IsEnableScanSetting = False
                End If
                ' Each sub-object below follows one pattern: copy from the backup, blank every
                ' read/write property with clearSubObject, then copy back a chosen set of fields.
                ' A Nothing sub-object makes clearSubObject throw, and the outer Catch ends the
                ' method.
                If target.IsEnableScanSetting Then
                    target.JobCommonConfiguration = backupProgramKey.JobCommonConfiguration.Copy()
                    ' JobInfo keeps only JobName.
                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = backupProgramKey.JobCommonConfiguration.JobInfo.JobName
                    ' ColorInfo keeps AutoInfo and Mode; GlossMode and every other property stay
                    ' Nothing.
                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = backupProgramKey.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = backupProgramKey.JobCommonConfiguration.ColorInfo.Mode

                    ' ImageAdjust keeps its exposure, background density, brightness and
                    ' monochrome density values only.
                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = backupProgramKey.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = backupProgramKey.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = backupProgramKey.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = backupProgramKey.JobCommonConfiguration.ImageAdjust.MonochromeDensity


                    ' The whole scan configuration is copied first. Non-fax destinations keep this
                    ' full copy, and only fax destinations are pared down in the block that
                    ' follows.
                    target.ScanConfiguration = backupProgramKey.ScanConfiguration.Copy()

                    ' Example: a key with SendMode "Abbr" and AbbrNo "7", with "7" in faxAbbrList,
                    ' counts as fax here and goes through the paring below.
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then

                        ' After this call every read/write scan property is Nothing, so any field
                        ' not copied back below is removed from the fax key.
                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing

                        target.ScanConfiguration.DuplexMode = backupProgramKey.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = backupProgramKey.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = backupProgramKey.ScanConfiguration.DividedReading

                        ' A missing or empty Thick value becomes "false", so the fax key always
                        ' carries an explicit value for it.
                        target.ScanConfiguration.Thick = backupProgramKey.ScanConfiguration.Thick
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If

                        ' Same default as Thick: Nothing or "" becomes "false".
                        target.ScanConfiguration.NoImageAreaErase = backupProgramKey.ScanConfiguration.NoImageAreaErase
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If
                        target.ScanConfiguration.DoneStamp = backupProgramKey.ScanConfiguration.DoneStamp
                        target.ScanConfiguration.OriginalOrientation = backupProgramKey.ScanConfiguration.OriginalOrientation.Copy()

                        ' Original image and size settings are copied from the backup before the
                        ' auto-size check reads AutoInfo on the copy.
                        target.ScanConfiguration.OriginalImage = backupProgramKey.ScanConfiguration.OriginalImage.Copy()
                        target.ScanConfiguration.OriginalSize = backupProgramKey.ScanConfiguration.OriginalSize.Copy()
                        ' With automatic size detection, the manual size fields are dropped. A
                        ' missing AutoInfo counts as not automatic.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If

                        target.ScanConfiguration.SpecialOriginModeType = backupProgramKey.ScanConfiguration.SpecialOriginModeType


                        ' Resolution is kept but without its Dpi value.
                        target.ScanConfiguration.Resolution = backupProgramKey.ScanConfiguration.Resolution.Copy()
                        target.ScanConfiguration.Resolution.Dpi = Nothing

                        ' File format, PDF merge type and output page mode are copied as plain
                        ' values.
                        target.ScanConfiguration.FileFormat = backupProgramKey.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = backupProgramKey.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = backupProgramKey.ScanConfiguration.OutputPageMode


                        ' OriginalErase, Bind and BookCopy are copied from the backup as whole
                        ' sub-objects, with no per-field paring except the auto-bind rule below.
                        target.ScanConfiguration.OriginalErase = backupProgramKey.ScanConfiguration.OriginalErase.Copy()


                        target.ScanConfiguration.Bind = backupProgramKey.ScanConfiguration.Bind.Copy()
                        ' With automatic binding, Direction, Enable and Value are dropped. A
                        ' missing AutoInfo counts as not automatic.
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If

                        target.ScanConfiguration.BookCopy = backupProgramKey.ScanConfiguration.BookCopy.Copy()

                    End If

                    ' Print settings are pared for every key with scan enabled, fax or not. Only
                    ' TextPrintInfo is put back after the clear.
                    target.PrintConfiguration = backupProgramKey.PrintConfiguration.Copy()
                    clearSubObject(target.PrintConfiguration)

                    target.PrintConfiguration.TextPrintInfo = backupProgramKey.PrintConfiguration.TextPrintInfo.Copy()
                    ' TextPrintInfo is blanked, then just the four stamp kinds are restored; any
                    ' other text-print setting, such as Numbering below, ends up Nothing.
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    target.PrintConfiguration.TextPrintInfo.Stamp = backupProgramKey.PrintConfiguration.TextPrintInfo.Stamp.Copy()
                    target.PrintConfiguration.TextPrintInfo.DateStamp = backupProgramKey.PrintConfiguration.TextPrintInfo.DateStamp.Copy()
                    target.PrintConfiguration.TextPrintInfo.PageStamp = backupProgramKey.PrintConfiguration.TextPrintInfo.PageStamp.Copy()
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = backupProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy()

                    ' A disabled stamp, with Enable missing, "" or "false", keeps only Enable =
                    ' "false", and all its other settings are removed. The header and footer
                    ' stamp uses "Off" as its disabled value instead.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                        target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                    End If
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                        target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                    End If
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                        target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                    End If
                    ' Only the exact value "Off", or a missing or empty value, counts as disabled
                    ' for the header and footer stamp.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    ' Numbering is removed whatever the stamp settings are.
                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else
                    ' With scan settings off, all three configurations are removed rather than
                    ' pared.
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing
                End If

                ' Example: Major 3 gives "Send" whatever the destination. Major 2 with SendMode
                ' "Email" gives "Scan", and Major 2 with SendMode "GroupAbbr" and a number in
                ' faxGroupList gives "Fax".
                If oapVersion.Major >= 3 Then
                    target.SendConfiguration.SendGroup = "Send"
                Else
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.SendConfiguration.SendGroup = "Fax"
                    Else
                        target.SendConfiguration.SendGroup = "Scan"
                    End If
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Sets every readable and writable property of the object to Nothing
        ''' </summary>
        Private Shared Sub clearSubObject(ByVal target As Object)
            ' Called on a Nothing target, GetType throws; every caller here is inside
            ' UpdateProgramKey's Try.
            Dim targetType As Type = target.GetType()
            ' Only the direct base type's name is checked. A collection that derives straight from
            ' CollectionBase is left untouched, so its items survive, while a type one level
            ' further down is treated like any other object.
            If targetType.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If

            ' GetProperties returns the public properties, including inherited ones.
            Dim authFields As PropertyInfo() = targetType.GetProperties()

            For Each field As PropertyInfo In authFields

                ' Read-only and write-only properties are skipped, so computed values on the
                ' object are left as they are.
                If field.CanRead AndAlso field.CanWrite Then
                    field.SetValue(target, Nothing, Nothing)
                End If

            Next
        End Sub

        ''' <summary>
        ''' Walks an object's public read/write properties and rewrites String values equal to
        ''' "true" or "false" in any letter case to the lowercase form, recursing into properties of
        ''' reference type. Example: "TRUE" becomes "true" and "False" becomes "false", while "Yes"
        ''' or "1" are left unchanged. Collections derived directly from CollectionBase are skipped,
        ''' as in clearSubObject.
        ''' </summary>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            Dim targetType As Type = target.GetType()
            Dim authFields As PropertyInfo() = targetType.GetProperties()
            If targetType.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If

            ' Errors inside the loop end the walk for this object without a signal; properties
            ' already processed keep their new values.
            Try

                For Each field As PropertyInfo In authFields

                    If field.CanRead AndAlso field.CanWrite Then
                        ' The type is matched by its short name "String"; every other type goes to
                        ' the recursive branch below.
                        If field.PropertyType.Name.Equals("String") Then
                            Dim value As Object = Convert.ToString(field.GetValue(target, Nothing))
                            If value IsNot Nothing Then
                                Dim strValue As String = Convert.ToString(value)
                                ' ToLower lets any letter case match, and the value is written
                                ' back only when it is one of the two words.
                                If strValue.ToLower().Equals("false") Then
                                    strValue = "false"
                                    field.SetValue(target, strValue, Nothing)
                                ElseIf strValue.ToLower().Equals("true") Then
                                    strValue = "true"
                                    field.SetValue(target, strValue, Nothing)
                                End If
                            End If
                        Else
                            'display subclass
                            If (Not field.PropertyType.IsValueType) Then
                                ' A Nothing child value throws at GetType in the recursive call,
                                ' before that call's Try. The exception is caught here by the
                                ' parent's Catch, which ends the parent's loop, so its remaining
                                ' properties are not visited.
                                Dim value As Object = field.GetValue(target, Nothing)
                                updateBooleanData(value)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Return true if the address type is fax type
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV62.Device.Address.CAbbr) As Boolean
            ' Each level of the path down to SendMode is checked in turn, and a Nothing at any
            ' level gives False rather than an exception.
            If target Is Nothing Then
                Return False
            End If
            If target.SendConfiguration Is Nothing Then
                Return False
            End If
            If target.SendConfiguration.AddressInfo Is Nothing Then
                Return False
            End If
            If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then
                Return False
            End If

            ' Only the four direct fax modes count. Abbr and GroupAbbr give False here because
            ' this overload has no number lists to resolve them against, and UpdateGroup relies on
            ' that when it builds its list.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Fax"
                    Return True
                Case "Ifax"
                    Return True
                Case "SipFax"
                    Return True
                Case "IPAddressFax"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Return true if the address type is fax type
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV62.Device.Address.CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, ByVal faxGroupList As Specialized.StringCollection) As Boolean
            ' Same Nothing checks as the CAbbr overload, so a key without SendMode is never a fax
            ' address.
            If target Is Nothing Then
                Return False
            End If
            If target.SendConfiguration Is Nothing Then
                Return False
            End If
            If target.SendConfiguration.AddressInfo Is Nothing Then
                Return False
            End If
            If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then
                Return False
            End If

            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Fax"
                    Return True
                Case "Ifax"
                    Return True
                Case "SipFax"
                    Return True
                Case "IPAddressFax"
                    Return True
                Case "Abbr"
                    ' The stored number is normalised before the lookup: an AbbrNo of "012" is
                    ' looked up as "12". A non-numeric number throws FormatException, and a
                    ' Nothing faxAbbrList throws when Contains is called; the caller must catch
                    ' either.
                    If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString()) Then
                        Return True
                    Else
                        Return False
                    End If
                Case "GroupAbbr"
                    ' Group keys are resolved the same way, but against faxGroupList.
                    If faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString()) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Turns off the public user for older versions when simple authentication is in user mode,
        ''' the auth type is not server-based, tracking is not tied to authentication, and the
        ''' public user is on. Versions from 4.1 upward are left alone. Example: 4.0 or 3.5 go on to
        ''' the check, while 4.1 or 5.0 return at once.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV62.Device.CAuthentication, ByVal oapVersion As ExVersion)
            ' Any Major above 4 returns here whatever the Minor is.
            If oapVersion.Major > 4 Then
                Return
            End If
            If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
                Return
            End If

            ' All four conditions must hold; when the public user is already off, nothing changes.
            If targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
            Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() AndAlso _
            Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso _
            targetAuth.AuthSetting.AuthMode.IsPublicUser = True Then
                targetAuth.AuthSetting.AuthMode.IsPublicUser = False
            End If
        End Sub
        ''' <summary>
        ''' Compares targetAuth, oapVersion and the card types enabled in oCanCard, and rewrites
        ''' sourceAuth to match; targetAuth and oCanCard are only read. Each reset sets sourceAuth's
        ''' DeviceAuthMethod to "None" and replaces the card and/or biometric settings with new
        ''' empty objects. When the setting is allowed, the method returns and leaves sourceAuth's
        ''' method and matching settings as they were, with the other kind's settings emptied.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV62.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As ExVersion)
            ' A target with no device authentication, or with a different method from the source,
            ' resets both setting objects. Example: source "CardAuth" and target "BiometricAuth"
            ' gives "None" with empty card and biometric settings.
            If targetAuth.DeviceAuthMethod.Equals("None") = True Then
                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                sourceAuth.DeviceAuthMethod = "None"
                Return
            ElseIf targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) = False Then
                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                sourceAuth.DeviceAuthMethod = "None"
                Return
            End If

            ' From here on both sides use the same method, so only that method's settings matter
            ' and the other kind is emptied.
            If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") = True Then
                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                ' This one device type is kept only when Major is exactly 4; on any other version
                ' the biometric setting is reset. Other device types are kept for every version.
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") = True Then
                    If oapVersion.Major = 4 Then
                        Return
                    Else
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.BiometricAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                        Return
                    End If
                Else
                    Return
                End If
            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") = True Then
                sourceAuth.BiometricAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                ' Example: version 2.x or 3.0 resets card authentication, while 3.1 goes on to the
                ' per-type checks.
                If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                    Return
                End If
                ' The switch uses sourceAuth's card data type. Each case applies a version gate,
                ' then the matching oCanCard flag, then a compatibility test against targetAuth's
                ' data type; failing any of them resets the card setting.
                Select Case sourceAuth.AuthDataType
                    ' Mifare has no version gate here. It stays only when oCanCard enables it and
                    ' the target's data type is neither Hid nor HIDiCLASS.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        If oCanCard.EnableMifare Then
                            If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                            Return
                        Else
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' Felica follows the same rule as Mifare, using EnableFelica.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        If oCanCard.EnableFelica Then
                            If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        Else
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        Exit Select
                    ' Hid is reset on exactly 3.2 or 3.25. Otherwise it needs EnableHid, and,
                    ' unlike the types above, it stays only when the target's data type is Hid or
                    ' HIDiCLASS.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            '3.25
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableHid Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Example: 3.3 resets because Minor 3 is below 4, 3.4 goes on to the checks,
                    ' and 3.25 resets even though 25 is above 4. Majors below 3 were already reset
                    ' at the earlier version gate. The type then stays only with EnableFcfCampus
                    ' on and a target data type outside the Hid family.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFcampus
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            '3.25-, 3.4-
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableFcfCampus Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Same version gate and rule as FCFcampus, using EnableFcfGeneral.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFgeneral
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            '3.25-, 3.4-
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableFcfGeneral Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Same version gate and rule as FCFcampus, using EnableSsfc.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            '3.25-, 3.4-
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableSsfc Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Same version gate and rule as FCFcampus, using EnableMifarePid.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            '3.25-, 3.4-
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableMifarePid Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Same version gate and rule as FCFcampus, using EnableLegicPid.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            '3.25-, 3.4-
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableLegicPid Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' HIDiCLASS needs Major 4 or more, then EnableHidiClass. Like Hid, it stays
                    ' only when the target's data type is Hid or HIDiCLASS.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS
                        If oapVersion.Major < 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableHidiClass Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS) Then
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Multiple needs Major 4 or more and EnableMultiple, and it stays only when
                    ' the target's data type is also Multiple.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        If oapVersion.Major < 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableMultiple Then
                                If targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse targetAuth.AuthDataType.Equals(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                    Return
                                End If
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Android needs Major 6 or more and EnableAndroid; the target's data type is
                    ' not compared.
                    Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                        If oapVersion.Major < 6 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        Else
                            If oCanCard.EnableAndroid Then
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                Return
                            End If
                        End If
                        Exit Select
                    ' Data types with no case here leave sourceAuth's card settings and method
                    ' unchanged.
                    Case Else
                        Exit Select
                End Select
            End If
        End Sub
    End Class
End Namespace
