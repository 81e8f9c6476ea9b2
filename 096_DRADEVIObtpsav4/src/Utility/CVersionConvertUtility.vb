' Adjusts address-book entries, groups, program keys and authentication settings held in the
' v5.2.1 data objects to a device's OpenAPI version, editing the passed objects in place.
' UpdateAbbr and UpdateProgramKey share one pattern: they snapshot the object with Copy, set every
' per-destination and fax block to Nothing, then copy back from the snapshot only the blocks that
' match the entry's SendMode. IsFaxAddress decides whether an entry counts as a fax destination.
' UpdateGroup builds its own list of fax entry numbers with the CAbbr overload, while
' UpdateProgramKey receives fax lists as parameters and passes them to the CProgramKey overload.
' Checks on the version's Major and Minor decide the SendGroup label ("Send" from major 3 on,
' otherwise "Fax" or "Scan") and which card or biometric settings survive. clearSubObject uses
' reflection to empty an object so a method can copy back only the fields it names.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace Utility
    ''' <summary>
    ''' Has only Shared members and keeps no state, so every call works solely on its arguments. The
    ''' Update methods return nothing and report their result by changing the objects passed in.
    ''' </summary>
    Public Class CVersionConvertUtility

#Region "Convert Address"

        ''' <summary>
        ''' SDK support data up to v5.2.1
        ''' </summary>
        ''' <param name="oapVersion">Version of target device</param>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAbbr(ByVal target As DataObjectV521.Device.Address.CAbbr, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' Any exception in the steps below is caught and discarded, so the caller gets no
            ' signal and target keeps whatever partial reset it had reached. For instance, a null
            ' SendConfiguration stops the method at the first assignment, and a null
            ' FaxConfiguration stops it with the address modes already cleared.
            Try
                'Keep target send info
                Dim buffCAbbr As DataObjectV521.Device.Address.CAbbr = target.Copy
                'Reset target solely for version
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

                target.EnableCommunicationSetting = buffCAbbr.EnableCommunicationSetting

                ' Only the four sub-blocks of FaxConfiguration are cleared, not FaxConfiguration
                ' itself, so it must already exist. The Select below then refills only the
                ' sub-blocks that the send mode uses.
                target.FaxConfiguration.FaxCommonMode = Nothing

                target.FaxConfiguration.FaxSendMode = Nothing

                target.FaxConfiguration.IfaxMode = Nothing

                target.FaxConfiguration.NetworkFaxMode = Nothing

                ' NotificationMode and EmailInfo are removed from every CAbbr and are not restored
                ' by any branch below.
                target.SendConfiguration.NotificationMode = Nothing

                'Version up properties of CAbbr
                target.SendConfiguration.EmailInfo = Nothing

                ' SendMode itself is never cleared, so it picks which snapshot blocks come back.
                ' Example: SendMode "SipFax" restores SipFaxMode, NetworkFaxMode and FaxCommonMode
                ' and leaves EmailMode, FaxSendMode, IfaxMode and the other modes as Nothing. Any
                ' value not listed restores nothing.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = buffCAbbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = buffCAbbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = buffCAbbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = buffCAbbr.SendConfiguration.AddressInfo.IfaxMode
                        ' Calling Copy() on a snapshot fax block that is Nothing throws, which
                        ' ends the method through the Catch and skips every later step.
                        target.FaxConfiguration.IfaxMode = buffCAbbr.FaxConfiguration.IfaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = buffCAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = buffCAbbr.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = buffCAbbr.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = buffCAbbr.FaxConfiguration.FaxSendMode.Copy()
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = buffCAbbr.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = buffCAbbr.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = buffCAbbr.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = buffCAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = buffCAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = buffCAbbr.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = buffCAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = buffCAbbr.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = buffCAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' "None" restores nothing, so every address mode and fax block stays Nothing.
                    Case "None"
                End Select

                ' These three fields are cleared unconditionally, so no CAbbr leaves this method
                ' with them set, whatever its SendMode.
                target.EnableCommunicationSetting = Nothing
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing

                ' FaxCommonMode is restored only for Ifax, Fax, SipFax and IPAddressFax, so for
                ' other send modes it is Nothing here and this trim is skipped. When a block was
                ' restored, its InOutSide and NumberOfOriginal are stripped.
                If target.FaxConfiguration IsNot Nothing Then
                    If target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                        target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub

#End Region

#Region "Convert Group"
        ''' <param name="targetList">Target group list</param>
        ''' <param name="referAbbrList">Abbr list (refer to create send group of group)</param>
        ''' <param name="oapVersion">Version of target device</param>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV521.Device.Address.CGroupAbbrCollection, ByVal referAbbrList As DataObjectV521.Device.Address.CAbbrCollection, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' From major 3 on, every group is labelled "Send" without any lookup and referAbbrList
            ' is not read. Below major 3, each group is labelled by whether any of its members is
            ' a fax destination.
            If oapVersion.Major >= 3 Then
                For Each group As DataObjectV521.Device.Address.CGroupAbbr In targetList
                    group.SendGroup = "Send"
                Next
            Else
                ' Keys are entry numbers normalised through Convert.ToInt32, so an AbbrNo held as
                ' text such as "007" is stored as "7" and a Nothing AbbrNo becomes "0". A
                ' non-numeric AbbrNo throws, and this method does not catch it.
                Dim faxAbbrList As New System.Collections.Specialized.StringCollection

                For Each abbr As DataObjectV521.Device.Address.CAbbr In referAbbrList
                    If (IsFaxAddress(abbr) = True) Then
                        faxAbbrList.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
                    End If
                Next

                Dim bIsContain As Boolean
                ' Each group's AbbrNoList is scanned against the fax keys, and the scan stops at
                ' the first hit. The entries are compared as stored, so they must be in the same
                ' unpadded decimal form. Example: with fax keys {"5"}, a group {"3","5"} becomes
                ' "Fax", while a group {"3"} or an empty list becomes "Scan".
                For Each group As DataObjectV521.Device.Address.CGroupAbbr In targetList
                    bIsContain = False
                    For Each AbbrNoStr As String In group.AbbrNoList
                        If (faxAbbrList.Contains(AbbrNoStr)) Then
                            bIsContain = True
                            Exit For
                        End If
                    Next
                    If bIsContain = True Then
                        group.SendGroup = "Fax"
                        ' Model is set only on fax groups. Scan groups keep whatever Model they
                        ' already had.
                        group.Model = "Monochrome"
                    Else
                        group.SendGroup = "Scan"
                    End If
                Next
            End If
        End Sub

#End Region

#Region "Convert Program Key"
        ''' <summary>
        ''' SDK support data up to v5.2.1
        ''' </summary>
        ''' <param name="oapVersion">Version of target device</param>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV521.Device.Address.CProgramKey, ByVal faxAbbrList As System.Collections.Specialized.StringCollection, ByVal faxGroupList As System.Collections.Specialized.StringCollection, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion, ByVal bSameDeviceSameOption As Boolean)

            ' This Catch works like the one in UpdateAbbr. An exception anywhere below leaves
            ' target partly converted with no signal, and it also skips the SendGroup assignment
            ' at the end.
            Try
                'Keep target send info
                Dim buffCProgramKey As DataObjectV521.Device.Address.CProgramKey = target.Copy

                'Reset target solely for version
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

                ' Both Boolean flags of the snapshot are written back as lower-case text, so a
                ' True value is stored as "true" and a False value as "false".
                target.EnableCommunicationSetting = buffCProgramKey.IsEnableCommunicationSetting.ToString.ToLower
                target.EnableScanSetting = buffCProgramKey.IsEnableScanSetting.ToString.ToLower

                target.FaxConfiguration.FaxCommonMode = Nothing

                target.FaxConfiguration.FaxSendMode = Nothing

                target.FaxConfiguration.IfaxMode = Nothing

                target.FaxConfiguration.NetworkFaxMode = Nothing

                ' Unlike in UpdateAbbr, NotificationMode and EmailInfo cleared here can come back
                ' further down when the communication setting is on.
                target.SendConfiguration.NotificationMode = Nothing

                'Version up properties of CProgramKey
                target.SendConfiguration.EmailInfo = Nothing

                ' Restores only the blocks that the SendMode uses. Compared with UpdateAbbr, Ifax,
                ' SipFax and IPAddressFax also bring back FaxSendMode, Fax brings it back
                ' conditionally, and Abbr or GroupAbbr bring back fax blocks when the referenced
                ' entry is a fax destination.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = buffCProgramKey.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = buffCProgramKey.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = buffCProgramKey.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = buffCProgramKey.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = buffCProgramKey.FaxConfiguration.IfaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = buffCProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = buffCProgramKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = buffCProgramKey.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = buffCProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        ' For a direct Fax key, FaxSendMode is kept only when
                        ' target.IsEnableCommunicationSetting is true at this point; otherwise it
                        ' stays Nothing. A later switch-on through FaxCapability does not bring it
                        ' back.
                        If target.IsEnableCommunicationSetting = True Then
                            target.FaxConfiguration.FaxSendMode = buffCProgramKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = buffCProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = buffCProgramKey.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = buffCProgramKey.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = buffCProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = buffCProgramKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = buffCProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = buffCProgramKey.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = buffCProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = buffCProgramKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = buffCProgramKey.SendConfiguration.AddressInfo.AbbrNo
                        ' IsFaxAddress looks up the key's AbbrNo in faxAbbrList, so the fax blocks
                        ' return only if the referenced entry is listed there. The lookup needs
                        ' the number restored on the line above, so this order must be kept.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = buffCProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = buffCProgramKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = buffCProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' This is the same lookup for a group key: the GroupAbbrNo restored just
                        ' above is checked against faxGroupList.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = buffCProgramKey.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = buffCProgramKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "None"
                End Select

                ' A snapshot FaxCapability of exactly "true" forces the communication setting on,
                ' even when the key had it off. The snapshot must have a FaxCommonMode here; if it
                ' is Nothing, this access throws and the Catch ends the method before the
                ' notification, scan and SendGroup handling.
                If "true".Equals(buffCProgramKey.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                ' Notification and e-mail settings come back only while the communication setting
                ' is on. Copy on a missing snapshot block throws into the Catch.
                If target.IsEnableCommunicationSetting = True Then
                    target.SendConfiguration.NotificationMode = buffCProgramKey.SendConfiguration.NotificationMode.Copy
                    target.SendConfiguration.EmailInfo = buffCProgramKey.SendConfiguration.EmailInfo.Copy
                End If

                ' As in UpdateAbbr, InOutSide and NumberOfOriginal never survive on a restored
                ' FaxCommonMode.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

                ' When bSameDeviceSameOption is False, the scan setting is forced off. That sends
                ' the key down the Else branch below, which drops its job, print and scan
                ' configurations entirely.
                If Not bSameDeviceSameOption Then
                    target.IsEnableScanSetting = False
                End If

                ' Each block here uses an allow-list: the snapshot block is copied, emptied with
                ' clearSubObject, and then given back only the fields named. JobInfo keeps only
                ' JobName, ColorInfo keeps only AutoInfo and Mode, and ImageAdjust keeps only its
                ' four exposure, density and brightness fields.
                If target.IsEnableScanSetting = True Then
                    target.JobCommonConfiguration = buffCProgramKey.JobCommonConfiguration.Copy

                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = buffCProgramKey.JobCommonConfiguration.JobInfo.JobName

                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = buffCProgramKey.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = buffCProgramKey.JobCommonConfiguration.ColorInfo.Mode

                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = buffCProgramKey.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = buffCProgramKey.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = buffCProgramKey.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = buffCProgramKey.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                    ' ScanConfiguration is copied whole and is cut down to the fields named below
                    ' only when the key targets a fax destination; otherwise every scan field
                    ' survives. The check reads target's restored address fields, so it gives the
                    ' same answer as the SendMode restore above.
                    target.ScanConfiguration = buffCProgramKey.ScanConfiguration.Copy
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing

                        target.ScanConfiguration.DuplexMode = buffCProgramKey.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = buffCProgramKey.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = buffCProgramKey.ScanConfiguration.DividedReading
                        target.ScanConfiguration.Thick = buffCProgramKey.ScanConfiguration.Thick
                        ' Thick and NoImageAreaErase must carry a value: Nothing or "" from the
                        ' snapshot becomes "false", and any other text, such as "true", is kept as
                        ' given.
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If
                        target.ScanConfiguration.NoImageAreaErase = buffCProgramKey.ScanConfiguration.NoImageAreaErase
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If
                        target.ScanConfiguration.DoneStamp = buffCProgramKey.ScanConfiguration.DoneStamp

                        ' These sub-blocks are taken whole through Copy, so each must exist in the
                        ' snapshot; otherwise the Catch ends the method at that point.
                        target.ScanConfiguration.OriginalOrientation = buffCProgramKey.ScanConfiguration.OriginalOrientation.Copy

                        target.ScanConfiguration.OriginalImage = buffCProgramKey.ScanConfiguration.OriginalImage.Copy
                        target.ScanConfiguration.OriginalSize = buffCProgramKey.ScanConfiguration.OriginalSize.Copy
                        ' With automatic size, the explicit size fields are dropped. A missing
                        ' AutoInfo counts as not automatic.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If

                        target.ScanConfiguration.SpecialOriginModeType = buffCProgramKey.ScanConfiguration.SpecialOriginModeType
                        target.ScanConfiguration.Resolution = buffCProgramKey.ScanConfiguration.Resolution.Copy
                        ' For fax destinations, Resolution keeps its other fields but always loses
                        ' Dpi.
                        target.ScanConfiguration.Resolution.Dpi = Nothing

                        target.ScanConfiguration.FileFormat = buffCProgramKey.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = buffCProgramKey.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = buffCProgramKey.ScanConfiguration.OutputPageMode
                        target.ScanConfiguration.OriginalErase = buffCProgramKey.ScanConfiguration.OriginalErase.Copy

                        target.ScanConfiguration.Bind = buffCProgramKey.ScanConfiguration.Bind.Copy
                        ' Same rule as OriginalSize: automatic binding drops Direction, Enable and
                        ' Value. A missing AutoInfo counts as not automatic here too.
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If

                        target.ScanConfiguration.BookCopy = buffCProgramKey.ScanConfiguration.BookCopy.Copy
                    End If

                    ' Print settings are emptied except for TextPrintInfo, and TextPrintInfo is
                    ' emptied except for its four stamp blocks, which are reduced further below.
                    target.PrintConfiguration = buffCProgramKey.PrintConfiguration.Copy
                    clearSubObject(target.PrintConfiguration)
                    target.PrintConfiguration.TextPrintInfo = buffCProgramKey.PrintConfiguration.TextPrintInfo.Copy
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    target.PrintConfiguration.TextPrintInfo.Stamp = buffCProgramKey.PrintConfiguration.TextPrintInfo.Stamp.Copy
                    target.PrintConfiguration.TextPrintInfo.DateStamp = buffCProgramKey.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.PageStamp = buffCProgramKey.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = buffCProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                    ' A disabled stamp (missing, "" or exactly "false") is cleared down to Enable =
                    ' "false". The match is case-sensitive, so "False" keeps the stamp's settings.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                        target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                    End If

                    ' DateStamp follows the Stamp rule: an Enable that is missing, empty or
                    ' exactly "false" leaves only Enable = "false".
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                        target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                    End If

                    ' PageStamp follows the same rule, ending with Enable = "false" when it is
                    ' disabled.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                        target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                    End If

                    ' HeaderFooterStamp uses "Off" instead of "false" as its disabled value. It is
                    ' matched case-sensitively, and a disabled block is reduced to Enable = "Off".
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If

                    ' Numbering is always dropped, while the stamps above are kept.
                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else
                    ' With the scan setting off, none of the three job-related blocks is sent,
                    ' whatever the snapshot held.
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing
                End If

                ' The SendGroup label follows the same version rule as UpdateGroup. Below major 3,
                ' a key that points at an Abbr or a GroupAbbr counts as "Fax" only if its number
                ' is in the supplied lists. Example: SendMode "Abbr" with AbbrNo "12" gives "Fax"
                ' when faxAbbrList contains "12" and "Scan" when it does not.
                If oapVersion.Major >= 3 Then
                    target.SendConfiguration.SendGroup = "Send"
                Else
                    If (IsFaxAddress(target, faxAbbrList, faxGroupList) = True) Then
                        target.SendConfiguration.SendGroup = "Fax"
                    Else
                        target.SendConfiguration.SendGroup = "Scan"
                    End If
                End If
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Empties an object by setting to Nothing every public property that can be both read and
        ''' written, so callers can then copy back only the fields they want. A Nothing target
        ''' throws on GetType, and the calls in UpdateProgramKey sit inside its catch-all.
        ''' </summary>
        Private Shared Sub clearSubObject(ByVal target As Object)
            Dim info As System.Reflection.PropertyInfo
            Dim t As System.Type = target.GetType
            Dim pros As System.Reflection.PropertyInfo()
            pros = t.GetProperties
            ' Only the direct base type is checked by name, so an object whose immediate parent is
            ' CollectionBase is left untouched. A class that derives from it through another class
            ' is still cleared.
            If t.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If

            For Each info In pros
                If info.CanRead AndAlso info.CanWrite Then
                    info.SetValue(target, Nothing, Nothing)
                End If
            Next info
        End Sub

        ''' <summary>
        ''' Walks an object graph and rewrites String properties whose text is "true" or "false" in
        ''' any letter case to lower case; for example, "TRUE" becomes "true" and other strings are
        ''' left alone. Reference-type properties that are not String are visited recursively,
        ''' value-type properties are skipped, and objects whose direct base type is named
        ''' CollectionBase are not entered.
        ''' </summary>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            Dim info As System.Reflection.PropertyInfo
            Dim t As System.Type = target.GetType
            Dim pros As System.Reflection.PropertyInfo()
            pros = t.GetProperties
            If t.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If

            Dim obj As Object
            Dim value As String
            ' A failure inside the loop is absorbed here and ends the walk of this object's
            ' remaining properties. For example, a nested property holding Nothing makes the
            ' recursive call throw on GetType before that call reaches its own Try.
            Try
                For Each info In pros
                    If info.CanRead AndAlso info.CanWrite Then
                        If info.PropertyType.Name.Equals("String") Then
                            obj = Convert.ToString(info.GetValue(target, Nothing))
                            If Not (obj Is Nothing) Then
                                value = Convert.ToString(obj)
                                If value.ToLower().Equals("false") Then
                                    value = "false"
                                    info.SetValue(target, value, Nothing)
                                ElseIf value.ToLower().Equals("true") Then
                                    value = "true"
                                    info.SetValue(target, value, Nothing)
                                End If
                            End If
                        Else
                            If Not info.PropertyType.IsValueType Then
                                obj = info.GetValue(target, Nothing)
                                updateBooleanData(obj)
                            End If
                        End If
                    End If
                Next info
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Treats an address-book entry as a fax destination when its SendMode is "Fax", "Ifax",
        ''' "SipFax" or "IPAddressFax". A missing entry, configuration, address info or SendMode
        ''' gives False instead of an exception.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV521.Device.Address.CAbbr) As Boolean
            If target Is Nothing Then Return False
            If target.SendConfiguration Is Nothing Then Return False
            If target.SendConfiguration.AddressInfo Is Nothing Then Return False
            If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then Return False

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
        ''' Extends the CAbbr check to program keys. The four direct fax modes give True, and "Abbr"
        ''' or "GroupAbbr" give True only when the referenced number is in faxAbbrList or
        ''' faxGroupList. For those two modes the matching list must not be Nothing.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV521.Device.Address.CProgramKey, ByVal faxAbbrList As System.Collections.Specialized.StringCollection, ByVal faxGroupList As System.Collections.Specialized.StringCollection) As Boolean
            If target Is Nothing Then Return False
            If target.SendConfiguration Is Nothing Then Return False
            If target.SendConfiguration.AddressInfo Is Nothing Then Return False
            If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then Return False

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
                    ' The number is normalised with Convert.ToInt32 before the lookup, so list
                    ' entries must be plain decimal text without leading zeros. A Nothing number
                    ' becomes "0", and a non-numeric one throws, which this method does not catch.
                    If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
                Case "GroupAbbr"
                    If faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "Convert Authentication"

        ''' <summary>
        ''' Version up- CAuthentication
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV521.Device.CAuthentication, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' Only devices below version 4.1 are changed: any major above 4, or major 4 with minor
            ' 1 or higher, returns at once. Example: 3.5 and 4.0 continue, while 4.1 and 5.0
            ' return.
            If oapVersion.Major > 4 Then Return
            If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then Return

            'Move to LocalAccount
            If targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() AndAlso Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso targetAuth.AuthSetting.AuthMode.IsPublicUser Then
                targetAuth.AuthSetting.AuthMode.IsPublicUser = False
            End If
        End Sub

        ''' <summary>
        ''' Version up - CAuthSetting in Card Authentication
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV521.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' Only sourceAuth is changed; targetAuth, oCanCard and oapVersion are only read. A
            ' fresh CCardAuthSetting or CBiometricAuthSetting discards the old settings, and
            ' DeviceAuthMethod "None" turns device authentication off. targetAuth.DeviceAuthMethod
            ' must not be Nothing, because Equals is called on it and this method has no Try.
            If targetAuth.DeviceAuthMethod.Equals("None") Then
                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
            ElseIf Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                sourceAuth.DeviceAuthMethod = "None"
            ElseIf targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                    If oapVersion.Major <> 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.BiometricAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                    End If
                End If
            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                sourceAuth.BiometricAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                ' Card authentication needs version 3.1 or above: a major below 3, or exactly 3.0,
                ' drops it. Example: 2.9 and 3.0 drop, while 3.1 goes on to the card-type check.
                If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                Else
                    ' Each card type is kept only if the device version allows it, oCanCard
                    ' reports it enabled, and the target's card type fits; failing any test resets
                    ' source to "None" with an empty card block. Mifare, FeliCa, FcfCampus,
                    ' FcfGeneral, Ssfc, MifarePid and LegicPid are dropped when targetAuth uses
                    ' Hid or HidIClass.
                    Select Case sourceAuth.AuthDataType
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare '2
                            If Not oCanCard.EnableMifare Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa '1
                            If Not oCanCard.EnableFelica Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid '4
                            ' Hid is refused on major 3 with minor 2 or minor 25, whatever
                            ' oCanCard reports. Example: 3.2 drops, while 3.3 goes on to the
                            ' capability check.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not oCanCard.EnableHid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not (targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass)) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus '9
                            ' This type needs major 3 with minor 4 or above, excluding minor 25,
                            ' and any other major passes the version test. Example: 3.3 and 3.25
                            ' drop, while 3.4 and 4.0 continue. The same test repeats for
                            ' FcfGeneral, Ssfc, MifarePid and LegicPid.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not oCanCard.EnableFcfCampus Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral '8
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not oCanCard.EnableFcfGeneral Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc '7
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not oCanCard.EnableSsfc Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid '5
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not oCanCard.EnableMifarePid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid '6
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf Not oCanCard.EnableLegicPid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            ElseIf targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass '10
                            ' HidIClass needs major 4 or above. On those devices it then follows
                            ' the Hid rules for the capability flag and for target compatibility.
                            If oapVersion.Major < 4 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If Not oCanCard.EnableHidiClass Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                ElseIf Not (targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass)) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        ' AuthDataType None leaves source's card block and DeviceAuthMethod
                        ' unchanged.
                        Case DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None '3
                    End Select
                End If
            End If
        End Sub

#End Region
    End Class

End Namespace
