' Rewrites device data objects so they fit the interface version of the device they will be
' registered on, which is passed in as an ExVersion. UpdateAbbr and UpdateProgramKey first
' snapshot the object with Copy and set every mode-specific or version-dependent field to Nothing.
' They then copy back from the snapshot only the fields that belong to the chosen SendMode.
' UpdateGroup and UpdateProgramKey sort entries into fax and scan through the IsFaxAddress
' overloads, which compare numbers normalised through Convert.ToInt32. clearSubObject wipes
' writable properties by reflection before whitelisted values are restored, and the authentication
' methods adjust login and card settings by version and card capability.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

Namespace Utility
''' <summary>
''' Every member is Shared and no field is declared, so the class keeps no state between calls and
''' each method changes only the objects passed to it.
''' </summary>
Public Class CVersionConvertUtility
#Region "AddressBook"
    ''' <summary>
    ''' Abbrデータの更新を行う。
    ''' </summary>
    ''' <param name="target">更新対象object</param>
    <System.CLSCompliant(False)> _
    Public Shared Sub UpdateAbbr(ByVal target As CAbbr, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)

        ' Any exception raised in this block is caught and discarded, for example one from calling
        ' Copy on a sub-object that is Nothing in the snapshot. The caller then gets no error, and
        ' the target keeps whatever fields were already changed.
        Try
            ' The snapshot s1 is taken before anything is cleared and is the only source the
            ' restores below read from, so it must stay ahead of the assignments of Nothing.
            Dim s1 As CAbbr = target.Copy()

            ' ParameterYupdate
            target.SendConfiguration.AddressInfo.AbbrNo = Nothing                         ' Added           V4.2<
            ' All per-destination detail blocks of AddressInfo are emptied here, so after the
            ' Select Case at most one of them holds data again.
            target.SendConfiguration.AddressInfo.BoxMode = Nothing                        ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.EmailMode = Nothing                      ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.FaxMode = Nothing                        ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing                  ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing                    ' Added           V4.2<
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing                       ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing               ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing                     ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.SmbMode = Nothing                        ' Removed Item   V4.2<

            target.EnableCommunicationSetting = s1.EnableCommunicationSetting              ' Added           V4.2<
            ' The four fax sub-blocks are emptied the same way. The Select Case brings back only
            ' those that belong to the fax kind in SendMode, and plain destinations such as Email
            ' or Smb keep none of them.
            target.FaxConfiguration.FaxCommonMode = Nothing                               ' Added           V4.2<
            target.FaxConfiguration.FaxSendMode = Nothing                                 ' Added           V4.2<
            target.FaxConfiguration.IfaxMode = Nothing                                    ' Added           V4.2<
            target.FaxConfiguration.NetworkFaxMode = Nothing                              ' Added           V4.2<
            ' NotificationMode and EmailInfo are not restored anywhere in this method, so an
            ' address book entry always leaves with both set to Nothing.
            target.SendConfiguration.NotificationMode = Nothing                           ' Added           V4.2<
            target.SendConfiguration.EmailInfo = Nothing                                  ' Added           V4.2<

            ' SendMode is read from the target itself, which was not cleared above, and it chooses
            ' which snapshot fields come back. Example: SendMode "Fax" restores FaxMode,
            ' FaxCommonMode and FaxSendMode, while IfaxMode, NetworkFaxMode and the other address
            ' modes stay Nothing. "None", Nothing or any unlisted text matches no restoring case
            ' and leaves everything cleared.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = s1.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = s1.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = s1.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = s1.SendConfiguration.AddressInfo.IfaxMode
                    ' For the fax kinds, the fax sub-blocks are taken through their own Copy and
                    ' are not shared with the snapshot. A Nothing block in the snapshot makes this
                    ' call throw, which ends the update in the empty Catch.
                    target.FaxConfiguration.IfaxMode = s1.FaxConfiguration.IfaxMode.Copy                                ' ADD
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy                      ' ADD
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = s1.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy                      ' ADD
                    target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy                          ' ADD

                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = s1.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = s1.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = s1.FaxConfiguration.NetworkFaxMode.Copy                    ' ADD
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy                      ' ADD

                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = s1.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = s1.FaxConfiguration.NetworkFaxMode.Copy                    ' ADD
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy                      ' ADD

                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = s1.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = s1.SendConfiguration.AddressInfo.GroupAbbrNo    'ADD
                ' An explicit empty case: the entry keeps no destination details at all.
                Case "None"
            End Select

            ' The value copied from the snapshot earlier in this method does not survive, so the
            ' entry always leaves with EnableCommunicationSetting as Nothing.
            target.EnableCommunicationSetting = Nothing

            ' TargetAddressType and SendGroup are emptied in every case. UpdateAbbr never sets
            ' SendGroup again, whereas UpdateProgramKey fills it by version at its end.
            target.SendConfiguration.TargetAddressType = Nothing    '4.0 <- SendMode
            target.SendConfiguration.SendGroup = Nothing

            ' FaxCommonMode is non-Nothing here only after the Ifax, Fax, SipFax and IPAddressFax
            ' cases, so this check keeps the other modes from a null dereference. InOutSide and
            ' NumberOfOriginal are then dropped, even though the rest of the block came from the
            ' snapshot.
            If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Sets SendGroup on every group entry. For a version with Major 3 or higher, all groups become
    ''' "Send". Below that, a group counts as a fax group when at least one of its member numbers
    ''' belongs to a fax address in referAbbrList. Fax groups also get Model "Monochrome", and the
    ''' rest become "Scan". This method has no Try, so exceptions reach the caller.
    ''' </summary>
    <System.CLSCompliant(False)> _
    Public Shared Sub UpdateGroup(ByVal targetList As CGroupAbbrCollection, ByVal referAbbrList As CAbbrCollection, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        ' Example: versions 3.0 and 4.2 take this branch, while a version with Major 2 builds the
        ' fax number set below.
        If oapVersion.Major >= 3 Then
            ' Update at V3.Register
            For Each target As CGroupAbbr In targetList
                target.SendGroup = "Send"
            Next
        Else
            ' Register V3 Device
            Dim abbrList As New Specialized.StringCollection
            ' abbrList collects the normalised numbers of fax addresses. Convert.ToInt32 followed
            ' by ToString strips leading zeros, so a text AbbrNo of "0012" is stored as "12". A
            ' non-numeric AbbrNo throws FormatException here.
            For Each targetAbbr As CAbbr In referAbbrList
                If IsFaxAddress(targetAbbr) Then
                    abbrList.Add(Convert.ToInt32(targetAbbr.AbbrNo).ToString())
                End If
            Next

            ' Group members are compared as stored, without the same normalisation, so a member
            ' "0012" does not match "12". The inner loop stops at the first match, and a group
            ' with an empty AbbrNoList ends up as "Scan".
            For Each targetGroup As CGroupAbbr In targetList
                Dim blGroupIsFax As Boolean = False
                For Each registerdNumber As String In targetGroup.AbbrNoList
                    If abbrList.Contains(registerdNumber) Then
                        blGroupIsFax = True
                        Exit For
                    End If
                Next
                If blGroupIsFax Then
                    ' Model is set only on fax groups, so scan groups keep whatever Model they
                    ' already had.
                    targetGroup.SendGroup = "Fax"
                    targetGroup.Model = "Monochrome"
                Else
                    targetGroup.SendGroup = "Scan"
                End If
            Next

        End If
    End Sub
#End Region

#Region "ProgramKey"
    ''' <summary>
    ''' ProgramKeyデータの更新を行う。
    ''' </summary>
    ''' <param name="target">更新対象object</param>
    <System.CLSCompliant(False)> _
    Public Shared Sub UpdateProgramKey(ByVal target As CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, _
                                      ByVal faxGroupList As Specialized.StringCollection, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion, _
                                      ByVal bSameDeviceSameOption As Boolean)

        ' Converts one program key in place. After the snapshot, address and fax blocks are
        ' emptied and refilled by SendMode, and notification settings return only when
        ' communication is enabled. Scan, job and print settings return only when scan is enabled,
        ' and then only their whitelisted fields. Finally, SendGroup is chosen by version. Any
        ' exception in the block is swallowed by the empty Catch and leaves the target partly
        ' converted.
        Try
            ' s1 is the sole source for every restore below, including the IsEnable flags, which
            ' are read from it before the target's flags are changed.
            Dim s1 As CProgramKey = target.Copy()
            ' ParameterYupdate
            target.SendConfiguration.AddressInfo.AbbrNo = Nothing                         ' Added           V4.2<
            target.SendConfiguration.AddressInfo.BoxMode = Nothing                        ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.EmailMode = Nothing                      ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.FaxMode = Nothing                        ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing                  ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing                    ' Added           V4.2<
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing                       ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing               ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing                     ' Removed Item   V4.2<
            target.SendConfiguration.AddressInfo.SmbMode = Nothing                        ' Removed Item   V4.2<

            ' The snapshot's boolean flags are written into the string properties as lowercase
            ' text, so True becomes "true" and False becomes "false".
            target.EnableCommunicationSetting = s1.IsEnableCommunicationSetting.ToString().ToLower()
            target.EnableScanSetting = s1.IsEnableScanSetting.ToString().ToLower()

            target.FaxConfiguration.FaxCommonMode = Nothing                               ' Added           V4.2<
            target.FaxConfiguration.FaxSendMode = Nothing                                 ' Added           V4.2<
            target.FaxConfiguration.IfaxMode = Nothing                                    ' Added           V4.2<
            target.FaxConfiguration.NetworkFaxMode = Nothing                              ' Added           V4.2<
            target.SendConfiguration.NotificationMode = Nothing                           ' Added           V4.2<
            target.SendConfiguration.EmailInfo = Nothing                                  ' Added           V4.2<

            ' SendMode picks what returns, as in UpdateAbbr. Here Ifax, SipFax and IPAddressFax
            ' also restore FaxSendMode, and Abbr and GroupAbbr regain fax blocks when they point
            ' to fax entries.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = s1.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = s1.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = s1.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = s1.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = s1.FaxConfiguration.IfaxMode.Copy                                ' ADD
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy()                    ' ADD
                    target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy()                        ' ADD

                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = s1.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy()   ' ADD

                    ' For plain Fax, FaxSendMode returns only when
                    ' target.IsEnableCommunicationSetting is True at this point. The FaxCapability
                    ' rule further down runs after the Select Case and cannot change this
                    ' decision.
                    If target.IsEnableCommunicationSetting Then
                        target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy()   ' ADD
                    End If
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = s1.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = s1.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = s1.FaxConfiguration.NetworkFaxMode.Copy()                  ' ADD
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy()                    ' ADD
                    target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy()                        ' ADD

                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = s1.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = s1.FaxConfiguration.NetworkFaxMode.Copy()                  ' ADD
                    target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy()                    ' ADD
                    target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy()                        ' ADD

                ' The number must be written back before IsFaxAddress runs, because that check
                ' reads AbbrNo from the target, which was set to Nothing above. An abbreviation
                ' whose number is in faxAbbrList also regains FaxCommonMode and FaxSendMode.
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = s1.SendConfiguration.AddressInfo.AbbrNo
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy()                ' ADD
                        target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy()                    ' ADD
                    End If


                ' Same order for groups: GroupAbbrNo is written first, then looked up in
                ' faxGroupList.
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = s1.SendConfiguration.AddressInfo.GroupAbbrNo    'ADD
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.FaxConfiguration.FaxCommonMode = s1.FaxConfiguration.FaxCommonMode.Copy()                ' ADD
                        target.FaxConfiguration.FaxSendMode = s1.FaxConfiguration.FaxSendMode.Copy()                    ' ADD

                    End If

                Case "None"
            End Select

            ' An exact lowercase "true" in the snapshot's FaxCapability forces communication on.
            ' This reads s1.FaxConfiguration.FaxCommonMode whatever the SendMode, so a snapshot
            ' without that block throws here and ends the method in the Catch.
            If "true".Equals(s1.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                target.IsEnableCommunicationSetting = True
            End If

            ' Notification and e-mail info come back only when communication is enabled. Otherwise
            ' they stay Nothing from the clearing above.
            If target.IsEnableCommunicationSetting Then
                target.SendConfiguration.NotificationMode = s1.SendConfiguration.NotificationMode.Copy()        ' ADD
                target.SendConfiguration.EmailInfo = s1.SendConfiguration.EmailInfo.Copy()                      ' ADD
            End If

            ' Same guard as in UpdateAbbr: FaxCommonMode exists only where a case above restored
            ' it.
            If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing                                       ' Added           V4.2<
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing                                ' Added           V4.2<
            End If

            ' When source and destination do not share the same device and option setup, scan
            ' settings are never carried over. Control then goes to the Else branch, which empties
            ' the job, print and scan configuration.
            If Not bSameDeviceSameOption Then
                target.IsEnableScanSetting = False
            End If

            ' This branch follows one whitelist pattern: each block is copied from the snapshot,
            ' clearSubObject wipes every writable property, and only the listed properties are
            ' copied back. A property added to one of these blocks is therefore lost unless it
            ' gets its own restore line.
            If target.IsEnableScanSetting Then
                target.JobCommonConfiguration = s1.JobCommonConfiguration.Copy
                clearSubObject(target.JobCommonConfiguration.JobInfo)

                target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                ' Of the job info only JobName survives. ColorInfo keeps AutoInfo and Mode,
                ' ImageAdjust keeps its four exposure and density values, and every other field is
                ' Nothing.
                target.JobCommonConfiguration.JobInfo.JobName = s1.JobCommonConfiguration.JobInfo.JobName

                clearSubObject(target.JobCommonConfiguration.ColorInfo)
                target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                target.JobCommonConfiguration.ColorInfo.AutoInfo = s1.JobCommonConfiguration.ColorInfo.AutoInfo
                target.JobCommonConfiguration.ColorInfo.Mode = s1.JobCommonConfiguration.ColorInfo.Mode

                clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                target.JobCommonConfiguration.ImageAdjust.AutoExpo = s1.JobCommonConfiguration.ImageAdjust.AutoExpo
                target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = s1.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                target.JobCommonConfiguration.ImageAdjust.Brightness = s1.JobCommonConfiguration.ImageAdjust.Brightness
                target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = s1.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                ' The copy replaces whatever ScanConfiguration the target had, so nothing from the
                ' target's own block is kept.
                target.ScanConfiguration = s1.ScanConfiguration.Copy()
                ' Only fax destinations have their scan block reduced to the listed fields. For
                ' any other destination, the full copy of the snapshot's ScanConfiguration is kept
                ' as it is.
                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    clearSubObject(target.ScanConfiguration)

                    ' NegPosReverse, Mirror はデフォルトにする。
                    target.ScanConfiguration.NegPosReverse = Nothing                                ' Removed Item              V4.2<
                    target.ScanConfiguration.Mirror = Nothing                                       ' Removed Item              V4.2<

                    target.ScanConfiguration.DuplexMode = s1.ScanConfiguration.DuplexMode
                    target.ScanConfiguration.CoverAndDuplex = s1.ScanConfiguration.CoverAndDuplex   ' [CoverAndDuplex] mode is added from [V4.0] 
                    target.ScanConfiguration.DividedReading = s1.ScanConfiguration.DividedReading
                    target.ScanConfiguration.Thick = s1.ScanConfiguration.Thick
                    ' Nothing and empty text both become "false", so Thick always carries an
                    ' explicit value on fax destinations. NoImageAreaErase below follows the same
                    ' rule.
                    If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                        target.ScanConfiguration.Thick = "false"
                    End If
                    target.ScanConfiguration.NoImageAreaErase = s1.ScanConfiguration.NoImageAreaErase
                    If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                        target.ScanConfiguration.NoImageAreaErase = "false"
                    End If

                    target.ScanConfiguration.DoneStamp = s1.ScanConfiguration.DoneStamp

                    ' Nested blocks such as OriginalOrientation, OriginalImage and OriginalSize
                    ' come from their own Copy calls because clearSubObject has just set them to
                    ' Nothing. A Nothing block in the snapshot throws here.
                    target.ScanConfiguration.OriginalOrientation = s1.ScanConfiguration.OriginalOrientation.Copy()

                    target.ScanConfiguration.OriginalImage = s1.ScanConfiguration.OriginalImage.Copy()

                    target.ScanConfiguration.OriginalSize = s1.ScanConfiguration.OriginalSize.Copy()
                    ' With automatic original size (an exact "true"), the fixed size fields are
                    ' dropped. Any other AutoInfo keeps Dimension, SizeCode and FeedDirection from
                    ' the copy.
                    If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                        target.ScanConfiguration.OriginalSize.Dimension = Nothing                   ' Removed Item              V4.2<
                        target.ScanConfiguration.OriginalSize.SizeCode = Nothing                    ' Removed Item              V4.2<
                        target.ScanConfiguration.OriginalSize.FeedDirection = Nothing               ' Removed Item              V4.2<
                    End If

                    target.ScanConfiguration.SpecialOriginModeType = s1.ScanConfiguration.SpecialOriginModeType
                    target.ScanConfiguration.Resolution = s1.ScanConfiguration.Resolution.Copy
                    ' The whole Resolution block is copied, but Dpi is always dropped.
                    target.ScanConfiguration.Resolution.Dpi = Nothing                               ' Removed Item              V4.2<

                    target.ScanConfiguration.FileFormat = s1.ScanConfiguration.FileFormat
                    target.ScanConfiguration.PdfMergeType = s1.ScanConfiguration.PdfMergeType        ' ADD
                    target.ScanConfiguration.OutputPageMode = s1.ScanConfiguration.OutputPageMode    ' ADD

                    target.ScanConfiguration.OriginalErase = s1.ScanConfiguration.OriginalErase.Copy()

                    target.ScanConfiguration.Bind = s1.ScanConfiguration.Bind.Copy()
                    ' Bind follows the same rule as OriginalSize: automatic binding drops
                    ' Direction, Enable and Value.
                    If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                        target.ScanConfiguration.Bind.Direction = Nothing                           ' Removed Item              V4.2<
                        target.ScanConfiguration.Bind.Enable = Nothing                              ' Removed Item              V4.2<
                        target.ScanConfiguration.Bind.Value = Nothing                               ' Removed Item              V4.2<
                    End If

                    target.ScanConfiguration.BookCopy = s1.ScanConfiguration.BookCopy.Copy()        ' ADD
                End If

                ' Print settings are rebuilt level by level. The block is wiped, then
                ' TextPrintInfo is copied in and wiped too, leaving only the four stamp objects
                ' below as content.
                target.PrintConfiguration = s1.PrintConfiguration.Copy()
                clearSubObject(target.PrintConfiguration)

                ' TextPrintInfo needs its own copy because clearSubObject on PrintConfiguration
                ' has just emptied it.
                target.PrintConfiguration.TextPrintInfo = s1.PrintConfiguration.TextPrintInfo.Copy
                clearSubObject(target.PrintConfiguration.TextPrintInfo)

                target.PrintConfiguration.TextPrintInfo.Stamp = s1.PrintConfiguration.TextPrintInfo.Stamp.Copy
                target.PrintConfiguration.TextPrintInfo.DateStamp = s1.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                target.PrintConfiguration.TextPrintInfo.PageStamp = s1.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = s1.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                ' A stamp that is off is reduced to just Enable = "false", and an empty or Nothing
                ' Enable counts as off. Example: Enable "" becomes "false" with all other stamp
                ' fields Nothing, while an Enable of "true" keeps the full copied stamp. DateStamp
                ' and PageStamp follow the same rule.
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) _
                    OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then

                    clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                    target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                End If

                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) _
                    OrElse target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false") Then

                    clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                    target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                End If

                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) _
                    OrElse target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false") Then

                    clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                    target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                End If

                ' The header/footer stamp uses "Off" rather than "false" as its disabled value and
                ' is normalised to "Off" in the same way.
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) _
                    OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then

                    clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                End If

                ' Numbering is never carried over, even when scan settings are.
                target.PrintConfiguration.TextPrintInfo.Numbering = Nothing                                     ' ADD
            Else
                ' With scan settings disabled, none of the three blocks is sent.
                target.JobCommonConfiguration = Nothing
                target.PrintConfiguration = Nothing
                target.ScanConfiguration = Nothing
            End If

            ' SendGroup follows the same version split as UpdateGroup: Major 3 and above always
            ' gets "Send". Example for Major 2: SendMode "Abbr" with AbbrNo "12" and "12" in
            ' faxAbbrList gives "Fax", while the same key with an Email destination gives "Scan".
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
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Sets every property that has both a getter and a setter to Nothing through reflection and
    ''' leaves read-only properties untouched. An object whose direct base type is named
    ''' CollectionBase is left whole; only the direct base is checked, and only by name. The target
    ''' must not be Nothing, because GetType is called on it first.
    ''' </summary>
    Private Shared Sub clearSubObject(ByVal target As Object)
        Dim t As Type = target.GetType()
        Dim pInfos() As System.Reflection.PropertyInfo = t.GetProperties()

        If t.BaseType.Name.Equals("CollectionBase") Then
            Exit Sub
        End If

        For Each p As System.Reflection.PropertyInfo In pInfos
            If p.CanRead AndAlso p.CanWrite Then
                p.SetValue(target, Nothing, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks an object graph through reflection and rewrites string properties whose text is "true"
    ''' or "false", in any letter case, into lowercase. For example, "FALSE" becomes "false" while
    ''' "yes" is left alone. Properties of other reference types are visited recursively, value-type
    ''' properties are skipped, and objects based directly on CollectionBase are not entered. An
    ''' exception inside the loop ends that object's walk without an error.
    ''' </summary>
    Private Shared Sub updateBooleanData(ByVal target As Object)
        Dim t As Type = target.GetType()
        Dim pInfos() As System.Reflection.PropertyInfo = t.GetProperties()

        If t.BaseType.Name.Equals("CollectionBase") Then
            Exit Sub
        End If

        Dim data As Object
        Dim strData As String

        Try
            For Each p As System.Reflection.PropertyInfo In pInfos
                If p.CanRead AndAlso p.CanWrite Then
                    If p.PropertyType.Name.Equals("String") Then
                        ' Convert.ToString turns a Nothing property into an empty string, which
                        ' matches neither word and is left unchanged.
                        data = Convert.ToString(p.GetValue(target, Nothing))
                        If data IsNot Nothing Then
                            strData = Convert.ToString(data)
                            If strData.ToLower().Equals("false") Then
                                strData = "false"
                                p.SetValue(target, strData, Nothing)
                            ElseIf strData.ToLower().Equals("true") Then
                                strData = "true"
                                p.SetValue(target, strData, Nothing)
                            End If
                        End If

                    ElseIf p.PropertyType.IsValueType = False Then
                        data = p.GetValue(target, Nothing)
                        ' Every readable and writable property that is neither String nor a value
                        ' type is entered, including collections, where the CollectionBase check
                        ' in the nested call stops the descent.
                        updateBooleanData(data)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for the four direct fax kinds: Fax, Ifax, SipFax and IPAddressFax. A
    ''' missing object at any level of target.SendConfiguration.AddressInfo.SendMode gives False
    ''' instead of an exception, and Abbr or GroupAbbr entries count as non-fax here.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CAbbr) As Boolean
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
        End Select

        Return False

    End Function

    ''' <summary>
    ''' Uses the same null checks and the same four direct fax kinds, and also handles indirect
    ''' destinations: an Abbr or GroupAbbr key is fax when its normalised number is in faxAbbrList
    ''' or faxGroupList. The lists are read only for those two modes.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CProgramKey, _
                                          ByVal faxAbbrList As Specialized.StringCollection, _
                                          ByVal faxGroupList As Specialized.StringCollection) As Boolean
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
                ' The normalisation matches the number set built in UpdateGroup, so AbbrNo "007"
                ' is looked up as "7". A non-numeric number throws FormatException to the caller;
                ' inside UpdateProgramKey, that ends in its empty Catch.
                If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString()) Then
                    Return True
                Else
                    Return False
                End If
            Case "GroupAbbr"
                ' Group numbers are normalised the same way before the lookup in faxGroupList.
                If faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString()) Then
                    Return True
                Else
                    Return False
                End If
        End Select

        Return False

    End Function
#End Region

#Region "Users"
    ''' <summary>
    ''' Only data for a version below 4.1 is changed: Major 5 or more returns at once, and so does
    ''' Major 4 with Minor 1 or more. Example: 4.2 and 5.0 return unchanged, while 4.0 and 3.5 go on
    ''' to the public user check.
    ''' </summary>
    <System.CLSCompliant(False)> _
    Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV422.Device.CAuthentication, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        If oapVersion.Major >= 5 Then
            Exit Sub
        End If
        If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
            Exit Sub
        End If
        ' Public user access is turned off only when all four conditions hold: simple
        ' authentication is None, the auth type is not server based, tracking is not combined with
        ' authentication, and public user is currently on. Any other combination leaves it as it
        ' is.
        If targetAuth.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None _
            AndAlso targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() = False _
            AndAlso targetAuth.AuthSetting.IsTrackWithAuthentication = False _
            AndAlso targetAuth.AuthSetting.AuthMode.IsPublicUser Then
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
        End If
    End Sub
#End Region

#Region "DeviceSetting"
    ''' <summary>
    ''' Decides whether the device authentication of sourceAuth can be kept on the device described
    ''' by targetAuth, oCanCard and oapVersion; only sourceAuth is changed. Every rejection has the
    ''' same result: DeviceAuthMethod becomes "None" and the affected card or biometric setting is
    ''' replaced by a new empty object. Settings survive only when both sides use the same method
    ''' and the version and card capability checks below pass.
    ''' </summary>
    <System.CLSCompliant(False)> _
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV422.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)

        ' With no device authentication on the target, both card and biometric settings are
        ' emptied. The source's DeviceAuthMethod becomes "None" as well on this path.
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            'change card setting
            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
            sourceAuth.DeviceAuthMethod = "None"
        Else
            ' Different methods on the two sides, such as a source of CardAuth against a target of
            ' BiometricAuth, lead to the Else branch at the end, which drops both settings. Equal
            ' methods other than BiometricAuth and CardAuth leave sourceAuth unchanged.
            If targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                ' Biometric keeps its settings except when the target device type is "Au102" and
                ' the version Major is not 4. The card setting is always replaced because it is
                ' not in use.
                If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                    ' change biometric setting
                    sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                    ' The "Au102" text is compared exactly, so any other device type keeps the
                    ' biometric setting on every version.
                    If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                        'clear biometric setting
                        If oapVersion.Major <> 4 Then
                            ' Biometric not supported
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.BiometricAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                        End If

                    End If
                ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                    'change the card setting
                    sourceAuth.BiometricAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                    ' Card authentication needs version 3.1 or later: Major below 3 and exactly
                    ' 3.0 are rejected, so every card type branch below runs only for 3.1 and up.
                    ' The biometric setting is replaced beforehand because it is not in use. A
                    ' source AuthDataType not listed below is kept unchanged.
                    If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                        'card auth not supported
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.mifare Then
                        ' Example: a mifare source with EnableMifare False is dropped. With
                        ' EnableMifare True, it is kept for a felica target and dropped for a
                        ' HidIClass target.
                        If oCanCard.EnableMifare = False Then
                            'mifare setting is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                            OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                            'can not shift from mifare to IC
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.felica Then
                        If oCanCard.EnableFelica = False Then
                            'felica setting is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                            OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                            'can not shift from felica to IC
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                        ' A source type of None is handled as the IC card. It is rejected on
                        ' exactly 3.2 and 3.25, otherwise needs EnableHid, and may only move to a
                        ' target of None or HidIClass, the reverse of the rule for the other card
                        ' types.
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            'IC is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            If oCanCard.EnableHid = False Then
                                'IC setting is not available
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType <> DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None AndAlso targetAuth.AuthDataType <> DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from IC to other card type
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus Then
                        ' AndAlso binds tighter than OrElse here, so the condition reads as (Major
                        ' 3 and Minor below 4) or (Major 3 and Minor 25). Example: 3.1 to 3.3 and
                        ' 3.25 are rejected, while 3.4 and any 4.x pass on to the EnableFcfCampus
                        ' check. The FcfGeneral, Ssfc, MifarePid and LegicPid branches below use
                        ' the same test.
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            'FcfCampus is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            If oCanCard.EnableFcfCampus = False Then
                                'FcfCampus setting is not available
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                               OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from FcfCampus to IC
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral Then
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            'FcfGeneral is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            If oCanCard.EnableFcfGeneral = False Then
                                'FcfGeneral setting is not available
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                                OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from FcfGeneral to IC
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ssfc Then
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            'Ssfc is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            If oCanCard.EnableSsfc = False Then
                                'Ssfc setting is not available
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                                OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from Ssfc to IC
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid Then
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            'mifare pid is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            If oCanCard.EnableMifarePid = False Then
                                'mifare pid setting is not available
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                                OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from mifare_pid to IC
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid Then
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            'Legic pid is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            If oCanCard.EnableLegicPid = False Then
                                'Legic pid setting is not available
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                                OrElse targetAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from Legic_pid to IC
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    ElseIf sourceAuth.AuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                        ' HidIClass needs Major 4 or higher and, like the None type, may only move
                        ' to None or HidIClass on the target.
                        If oapVersion.Major < 4 Then
                            'hid_class is not available
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                        Else
                            ' Example on 4.x: a HidIClass source with EnableHidiClass True is kept
                            ' for a target of None or HidIClass and dropped for a mifare target.
                            If oCanCard.EnableHidiClass = False Then
                                'hid class is not availabe
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf targetAuth.AuthDataType <> DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                                AndAlso targetAuth.AuthDataType <> DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass Then
                                'can not shift from hid class to other card type
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            End If
                        End If
                    End If
                End If
            Else
                'change the setting
                sourceAuth.CardAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                sourceAuth.DeviceAuthMethod = "None"
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
