' Rewrites abbreviation entries, group abbreviations, program keys and authentication settings
' according to a version number and each object's own send mode or card type. UpdateAbbr and
' UpdateProgramKey first snapshot the object with Copy, then clear every mode and configuration
' block, then restore from the snapshot only the blocks that the send mode uses. clearSubObject
' backs the same clear-then-restore pattern at property level through reflection. IsFaxAddress
' decides whether a destination is a fax address from its send mode; for abbreviation or group
' references it looks the number up in decimal-string lists, the same form UpdateGroup builds for
' its own list. The authentication routines compare version numbers and card-type flags, and
' either leave a setting alone or replace it with empty objects and the method "None".
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Temporary.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth

Namespace Utility
''' <summary>
''' Holds only shared methods with no fields, so no state carries from one call to the next; each
''' Sub changes the objects passed to it in place.
''' </summary>
Public Class CVersionConvertUtility


    ''' <summary>
    ''' Reduces an abbreviation entry to what its send mode needs. For example, with SendMode "Fax"
    ''' only FaxMode, FaxCommonMode and FaxSendMode come back, while IfaxMode, NetworkFaxMode,
    ''' NotificationMode and EmailInfo stay Nothing. Any exception, such as one from a missing
    ''' SendConfiguration or AddressInfo, is caught and discarded. The target is then left as far as
    ''' the trimming had got.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAbbr(ByVal target As CAbbr, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        Try
            ' The snapshot must be taken before any clearing, because every restore below reads
            ' from it and not from target.
            Dim oriImageInfo As CAbbr = target.Copy
            ' All ten address modes are emptied first, so that at most one of them survives,
            ' chosen by the Select below.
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

            target.EnableCommunicationSetting = oriImageInfo.EnableCommunicationSetting

            ' The fax sub-blocks, notification mode and e-mail information are also dropped; only
            ' the fax cases below bring some of them back.
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing

            ' SendMode itself is never cleared, so it still holds the incoming value here. Address
            ' modes are assigned straight from the snapshot, while fax sub-blocks are taken
            ' through Copy on the snapshot's objects. "None" and any unrecognised mode leave every
            ' mode cleared.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email" '16.0-
                    target.SendConfiguration.AddressInfo.EmailMode = oriImageInfo.SendConfiguration.AddressInfo.EmailMode
                Case "Smb" '16.0-
                    target.SendConfiguration.AddressInfo.SmbMode = oriImageInfo.SendConfiguration.AddressInfo.SmbMode
                Case "Box" '16.0-
                    target.SendConfiguration.AddressInfo.BoxMode = oriImageInfo.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax" '17.0-
                    target.SendConfiguration.AddressInfo.IfaxMode = oriImageInfo.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = oriImageInfo.FaxConfiguration.IfaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                ' Plain fax keeps the common and send fax blocks; the Ifax case instead keeps the
                ' common and Ifax blocks.
                Case "Fax" '15.0-
                    target.SendConfiguration.AddressInfo.FaxMode = oriImageInfo.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                Case "Ftp" '16.0-
                    target.SendConfiguration.AddressInfo.FtpServerMode = oriImageInfo.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax" '15.0-
                    target.SendConfiguration.AddressInfo.SipFaxMode = oriImageInfo.SendConfiguration.AddressInfo.SipFaxMode
                    ' SipFax and IPAddressFax both restore the network fax block alongside the
                    ' common one, but not FaxSendMode.
                    target.FaxConfiguration.NetworkFaxMode = oriImageInfo.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                Case "IPAddressFax" '15.0-
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = oriImageInfo.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = oriImageInfo.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                ' Abbr and GroupAbbr keep only the referenced number; unlike UpdateProgramKey, no
                ' fax block is restored for them here.
                Case "Abbr" '16.0-
                    target.SendConfiguration.AddressInfo.AbbrNo = oriImageInfo.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr" '16.0-
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = oriImageInfo.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"
                Case Else

            End Select

            ' These three fields are removed from every entry, whatever its send mode.
            target.EnableCommunicationSetting = Nothing

            target.SendConfiguration.TargetAddressType = Nothing

            target.SendConfiguration.SendGroup = Nothing '16.0-

            ' FaxCommonMode is Nothing unless one of the fax cases restored it, hence the check.
            ' When it is present, its InOutSide and NumberOfOriginal are removed.
            If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Sets SendGroup on every group in targetList. From major version 3, every group becomes
    ''' "Send". Below 3, a group becomes "Fax" with Model "Monochrome" when any of its members is a
    ''' fax abbreviation in referAbbrList, and otherwise "Scan". A group with an empty AbbrNoList is
    ''' therefore "Scan".
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateGroup(ByVal targetList As CGroupAbbrCollection, ByVal referAbbrList As CAbbrCollection, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        If oapVersion.Major >= 3 Then
            Dim target As CGroupAbbr
            For Each target In targetList
                ' From major 3 the fax/scan split is not made at all, and referAbbrList is not
                ' read.
                target.SendGroup = "Send"
            Next
        Else
            Dim bContinue As Boolean
            ' Collects the numbers of the fax abbreviations as decimal strings, so that group
            ' membership can be tested with Contains.
            Dim referFaxAbbrCol As New System.Collections.Specialized.StringCollection
            Dim referAbbr As CAbbr
            Dim targetGroup As CGroupAbbr
            Dim target As String
            For Each referAbbr In referAbbrList
                If IsFaxAddress(referAbbr) Then
                    ' Convert.ToInt32 followed by ToString normalises the number, so "007" is
                    ' stored as "7". Group members are compared exactly as they are, so they must
                    ' already be in this plain decimal form to match.
                    referFaxAbbrCol.Add(Convert.ToInt32(referAbbr.AbbrNo).ToString)
                End If
            Next

            For Each targetGroup In targetList
                ' Reset for each group, so that a match in an earlier group does not carry over.
                bContinue = False
                ' One fax member is enough, so the inner loop stops at the first match.
                For Each target In targetGroup.AbbrNoList
                    If referFaxAbbrCol.Contains(target) Then
                        bContinue = True
                        Exit For
                    End If
                Next

                If bContinue Then
                    ' Fax groups are also forced to monochrome; Scan groups keep their Model.
                    targetGroup.SendGroup = "Fax"
                    targetGroup.Model = "Monochrome"
                Else
                    targetGroup.SendGroup = "Scan"
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Program-key counterpart of UpdateAbbr with further rules. Notification and e-mail data come
    ''' back only when communication settings are on. Scan, job and print settings are kept only
    ''' when scan settings are on and bSameDeviceSameOption is True. faxAbbrList and faxGroupList
    ''' are the number lists that IsFaxAddress uses to classify Abbr and GroupAbbr destinations.
    ''' Exceptions are caught and discarded, so a failure leaves the target partly trimmed.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateProgramKey(ByVal target As CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, ByVal faxGroupList As Specialized.StringCollection, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion, ByVal bSameDeviceSameOption As Boolean)
        Try
            ' Snapshot of the untouched key; every value that survives the trimming below is read
            ' back from it.
            Dim oriImageInfo As CProgramKey = target.Copy

            target.SendConfiguration.AddressInfo.AbbrNo = Nothing '16.0-
            target.SendConfiguration.AddressInfo.BoxMode = Nothing '19.0-
            target.SendConfiguration.AddressInfo.EmailMode = Nothing '16.0-
            target.SendConfiguration.AddressInfo.FaxMode = Nothing '15, 16, 17.0
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing '16.0-
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing '16.0-
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing '17.0-
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing '17.0-
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing '15, 16, 17.0
            target.SendConfiguration.AddressInfo.SmbMode = Nothing '16.0-

            ' The string flags are rebuilt from the snapshot's Boolean properties.
            ' Boolean.ToString gives "True" or "False", which is lowered to "true" or "false".
            target.EnableCommunicationSetting = oriImageInfo.IsEnableCommunicationSetting.ToString().ToLower
            target.EnableScanSetting = oriImageInfo.IsEnableScanSetting.ToString().ToLower

            target.FaxConfiguration.FaxCommonMode = Nothing '16.0-
            target.FaxConfiguration.FaxSendMode = Nothing '16.0-
            target.FaxConfiguration.IfaxMode = Nothing '17.0-
            target.FaxConfiguration.NetworkFaxMode = Nothing '19.0-
            target.SendConfiguration.NotificationMode = Nothing '16.0-
            target.SendConfiguration.EmailInfo = Nothing '16.0-

            ' As in UpdateAbbr, SendMode is kept and selects which address mode and fax blocks
            ' return. Here Ifax, SipFax and IPAddressFax also keep FaxSendMode.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = oriImageInfo.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = oriImageInfo.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = oriImageInfo.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax" '17.0-
                    target.SendConfiguration.AddressInfo.IfaxMode = oriImageInfo.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = oriImageInfo.FaxConfiguration.IfaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                Case "Fax" '16.0-17.0
                    target.SendConfiguration.AddressInfo.FaxMode = oriImageInfo.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                    ' This reads the flag as it came in. The FaxCapability rule further down can
                    ' switch the flag on afterwards, but by then this choice is made, so
                    ' FaxSendMode for "Fax" depends only on the incoming flag.
                    If target.IsEnableCommunicationSetting Then
                        target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = oriImageInfo.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax" '15.0-
                    target.SendConfiguration.AddressInfo.SipFaxMode = oriImageInfo.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = oriImageInfo.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                Case "IPAddressFax" '17.0-
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = oriImageInfo.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = oriImageInfo.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                Case "Abbr"
                    ' AbbrNo must be restored before IsFaxAddress runs, because that check reads
                    ' it. Left cleared, it would convert to 0 and be looked up as "0".
                    target.SendConfiguration.AddressInfo.AbbrNo = oriImageInfo.SendConfiguration.AddressInfo.AbbrNo
                    ' Abbreviation destinations keep the fax blocks only when their number is in
                    ' faxAbbrList.
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = oriImageInfo.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' Group destinations are tested the same way, against faxGroupList.
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.FaxConfiguration.FaxCommonMode = oriImageInfo.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oriImageInfo.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "None"
                Case Else

            End Select

            ' If the snapshot's FaxCommonMode reports FaxCapability "true", communication settings
            ' are forced on. String.Equals is ordinal and case-sensitive, so "True" does not
            ' count, and Nothing does not count either.
            If "true".Equals(oriImageInfo.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                target.IsEnableCommunicationSetting = True

            End If

            ' Notification and e-mail data come back only when communication settings are on,
            ' including when the rule just above turned them on.
            If target.IsEnableCommunicationSetting = True Then
                target.SendConfiguration.NotificationMode = oriImageInfo.SendConfiguration.NotificationMode.Copy
                target.SendConfiguration.EmailInfo = oriImageInfo.SendConfiguration.EmailInfo.Copy
            End If
            ' FaxCommonMode is present only if a case above restored it; when it is, its InOutSide
            ' and NumberOfOriginal are removed.
            If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If
            ' When the devices differ in options, scan-related settings are never carried over.
            ' The flag is forced off, which sends control to the Else branch that removes the
            ' three configuration blocks.
            If bSameDeviceSameOption = False Then
                target.IsEnableScanSetting = False
            End If
            ' Each block below follows one pattern: copy it from the snapshot, empty it with
            ' clearSubObject, then assign back only the named properties. A property not named
            ' here ends up Nothing, so keeping a new property requires adding an assignment.
            If target.IsEnableScanSetting = True Then
                target.JobCommonConfiguration = oriImageInfo.JobCommonConfiguration.Copy

                ' JobInfo keeps only JobName.
                clearSubObject(target.JobCommonConfiguration.JobInfo)
                target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing '18.0-
                target.JobCommonConfiguration.JobInfo.JobName = oriImageInfo.JobCommonConfiguration.JobInfo.JobName

                ' ColorInfo keeps AutoInfo and Mode. ImageAdjust keeps auto exposure, background
                ' density, brightness and monochrome density.
                clearSubObject(target.JobCommonConfiguration.ColorInfo)
                target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                target.JobCommonConfiguration.ColorInfo.AutoInfo = oriImageInfo.JobCommonConfiguration.ColorInfo.AutoInfo
                target.JobCommonConfiguration.ColorInfo.Mode = oriImageInfo.JobCommonConfiguration.ColorInfo.Mode

                clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                target.JobCommonConfiguration.ImageAdjust.AutoExpo = oriImageInfo.JobCommonConfiguration.ImageAdjust.AutoExpo
                target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = oriImageInfo.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                target.JobCommonConfiguration.ImageAdjust.Brightness = oriImageInfo.JobCommonConfiguration.ImageAdjust.Brightness
                target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = oriImageInfo.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                ' A key that is not a fax destination keeps the whole ScanConfiguration from the
                ' snapshot; a fax key has it emptied and rebuilt from the list below.
                target.ScanConfiguration = oriImageInfo.ScanConfiguration.Copy

                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    clearSubObject(target.ScanConfiguration)
                    ' Negative/positive reversal and mirroring never come back for fax scans.
                    target.ScanConfiguration.NegPosReverse = Nothing '16, 17, 18.0
                    target.ScanConfiguration.Mirror = Nothing '16, 17, 18.0
                    target.ScanConfiguration.DuplexMode = oriImageInfo.ScanConfiguration.DuplexMode '16.0-
                    target.ScanConfiguration.CoverAndDuplex = oriImageInfo.ScanConfiguration.CoverAndDuplex '17.0-
                    target.ScanConfiguration.DividedReading = oriImageInfo.ScanConfiguration.DividedReading '16.0-
                    target.ScanConfiguration.Thick = oriImageInfo.ScanConfiguration.Thick '16.0-
                    ' In VB, comparing a String with = Nothing is also true for "", so a missing
                    ' or empty Thick becomes "false". NoImageAreaErase gets the same default just
                    ' below.
                    If target.ScanConfiguration.Thick = Nothing OrElse target.ScanConfiguration.Thick.Equals("") = True Then target.ScanConfiguration.Thick = "false" '16.0-
                    target.ScanConfiguration.NoImageAreaErase = oriImageInfo.ScanConfiguration.NoImageAreaErase '17.0-
                    If target.ScanConfiguration.NoImageAreaErase = Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) = True Then target.ScanConfiguration.NoImageAreaErase = "false" '17.0-
                    target.ScanConfiguration.DoneStamp = oriImageInfo.ScanConfiguration.DoneStamp '17.0-
                    ' OriginalOrientation, OriginalImage and OriginalSize are restored through
                    ' Copy as whole objects, so their inner fields survive unless they are removed
                    ' below.
                    target.ScanConfiguration.OriginalOrientation = oriImageInfo.ScanConfiguration.OriginalOrientation.Copy '17.0-
                    target.ScanConfiguration.OriginalImage = oriImageInfo.ScanConfiguration.OriginalImage.Copy '17.0-
                    target.ScanConfiguration.OriginalSize = oriImageInfo.ScanConfiguration.OriginalSize.Copy '17.0-
                    ' With automatic size, the explicit size fields are removed and only the auto
                    ' flag is sent. A missing AutoInfo counts as not automatic; the same applies to
                    ' Bind below.
                    If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                        target.ScanConfiguration.OriginalSize.Dimension = Nothing '17.0-
                        target.ScanConfiguration.OriginalSize.SizeCode = Nothing '17.0-
                        target.ScanConfiguration.OriginalSize.FeedDirection = Nothing '17.0-
                    End If
                    target.ScanConfiguration.SpecialOriginModeType = oriImageInfo.ScanConfiguration.SpecialOriginModeType '17.0-
                    ' Resolution is restored whole, and then its Dpi is removed.
                    target.ScanConfiguration.Resolution = oriImageInfo.ScanConfiguration.Resolution.Copy
                    target.ScanConfiguration.Resolution.Dpi = Nothing '15 - 18.0
                    ' File format, PDF merge type and output page mode are taken over unchanged
                    ' from the snapshot.
                    target.ScanConfiguration.FileFormat = oriImageInfo.ScanConfiguration.FileFormat
                    target.ScanConfiguration.PdfMergeType = oriImageInfo.ScanConfiguration.PdfMergeType
                    target.ScanConfiguration.OutputPageMode = oriImageInfo.ScanConfiguration.OutputPageMode '16.0-
                    target.ScanConfiguration.OriginalErase = oriImageInfo.ScanConfiguration.OriginalErase.Copy '16.0-
                    target.ScanConfiguration.Bind = oriImageInfo.ScanConfiguration.Bind.Copy '16.0-
                    If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                        target.ScanConfiguration.Bind.Direction = Nothing '16.0-
                        target.ScanConfiguration.Bind.Enable = Nothing '16.0-
                        target.ScanConfiguration.Bind.Value = Nothing '16.0-
                    End If
                    target.ScanConfiguration.BookCopy = oriImageInfo.ScanConfiguration.BookCopy.Copy '17.0-
                End If

                ' PrintConfiguration is emptied entirely. TextPrintInfo is the only part put back,
                ' and it is itself emptied and refilled with its four stamp objects.
                target.PrintConfiguration = oriImageInfo.PrintConfiguration.Copy
                clearSubObject(target.PrintConfiguration)

                target.PrintConfiguration.TextPrintInfo = oriImageInfo.PrintConfiguration.TextPrintInfo.Copy
                clearSubObject(target.PrintConfiguration.TextPrintInfo)
                target.PrintConfiguration.TextPrintInfo.Stamp = oriImageInfo.PrintConfiguration.TextPrintInfo.Stamp.Copy '16.0-
                target.PrintConfiguration.TextPrintInfo.DateStamp = oriImageInfo.PrintConfiguration.TextPrintInfo.DateStamp.Copy '16.0-
                target.PrintConfiguration.TextPrintInfo.PageStamp = oriImageInfo.PrintConfiguration.TextPrintInfo.PageStamp.Copy '16.0-
                ' Any Enable value other than the ones tested below, such as "true" or "On", keeps
                ' the stamp's restored contents.
                target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = oriImageInfo.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy '17, 18.0

                ' A stamp that is disabled or has an empty or missing Enable is emptied and given
                ' an explicit "false"; HeaderFooterStamp uses "Off" instead.
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp) '16.0-
                    target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false" '16.0-
                End If
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp) '16.0-
                    target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false" '16.0-
                End If
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp) '16.0-
                    target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false" '16.0-
                End If
                ' HeaderFooterStamp treats "Off", compared case-sensitively, as its disabled
                ' value, where the other stamps use "false".
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp) '17, 18.0
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off" '17, 18.0
                End If

                ' Numbering is removed even when the rest of TextPrintInfo is kept.
                target.PrintConfiguration.TextPrintInfo.Numbering = Nothing '19.0-
            Else
                ' With scan settings off, none of the job, print or scan blocks remain.
                target.JobCommonConfiguration = Nothing
                target.PrintConfiguration = Nothing
                target.ScanConfiguration = Nothing
            End If

            ' SendGroup depends on the version. From major 3 it is always "Send". Below 3, fax
            ' destinations, including Abbr and GroupAbbr entries found in the fax lists, become
            ' "Fax", and everything else becomes "Scan".
            If oapVersion.Major >= 3 Then
                target.SendConfiguration.SendGroup = "Send" 'Hdd9.0 Hdd10.0 なら "Send"を入れ込む
            Else
                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then '15.0-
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
    ''' Uses reflection to set every public property that can be both read and written to Nothing;
    ''' read-only properties are left as they are. Callers use it to empty a block before restoring
    ''' selected fields. A Nothing target throws from GetType, which here surfaces in
    ''' UpdateProgramKey's Try.
    ''' </summary>
    Private Shared Sub clearSubObject(ByVal target As Object)
        Dim objType As Type = target.GetType()
        Dim lpi() As Reflection.PropertyInfo = objType.GetProperties()

        ' An object whose direct base class is named CollectionBase is returned unchanged. Only
        ' the immediate base class is compared, so a class deriving from CollectionBase through
        ' another class is still cleared.
        If objType.BaseType.Name.Equals("CollectionBase") Then Exit Sub 'NextVersion
        For Each pi As Reflection.PropertyInfo In lpi
            If pi.CanRead AndAlso pi.CanWrite Then
                pi.SetValue(target, Nothing, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks an object's readable and writable public properties. It rewrites String values equal
    ''' to "true" or "false" in any letter case to lowercase; for example, "TRUE" becomes "true" and
    ''' other strings are not changed. Properties of other reference types are visited recursively,
    ''' and value-type properties are ignored. As in clearSubObject, an object whose direct base
    ''' class is CollectionBase is skipped, so collection contents are not visited.
    ''' </summary>
    Private Shared Sub updateBooleanData(ByVal target As Object)
        Dim subValue As Object
        Dim objType As Type = target.GetType()
        Dim lpi() As Reflection.PropertyInfo = objType.GetProperties()
        If objType.BaseType.Name.Equals("CollectionBase") Then Exit Sub 'NextVersion

        Dim strData As String
        Try
            For Each pi As Reflection.PropertyInfo In lpi
                If pi.CanRead AndAlso pi.CanWrite Then
                    If pi.PropertyType.Name.Equals("String") Then
                        ' Convert.ToString turns a Nothing property value into an empty string,
                        ' which matches neither word and is left alone.
                        subValue = Convert.ToString(pi.GetValue(target, Nothing))
                        If subValue IsNot Nothing Then
                            strData = Convert.ToString(subValue)
                            If strData.ToLower().Equals("false") Then
                                strData = "false"
                                pi.SetValue(target, strData, Nothing)
                            ElseIf strData.ToLower().Equals("true") Then
                                strData = "true"
                                pi.SetValue(target, strData, Nothing)
                            End If
                        End If

                    ElseIf pi.PropertyType.IsValueType = False Then
                        subValue = pi.GetValue(target, Nothing)
                        ' Nested objects are normalised before the loop moves on to the next
                        ' property. An exception raised in a nested call lands in this level's
                        ' Catch, which ends this level's loop.
                        updateBooleanData(subValue)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 対象アドレスがファクスアドレスかを返す
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CAbbr) As Boolean
        ' Any missing link in the chain SendConfiguration, AddressInfo, SendMode yields False
        ' instead of an exception. Only the four direct fax modes count, so an Abbr or GroupAbbr
        ' reference is never a fax address in this overload.
        If target Is Nothing Then Return False
        If target.SendConfiguration Is Nothing Then Return False
        If target.SendConfiguration.AddressInfo Is Nothing Then Return False

        If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then Return False

        Select Case target.SendConfiguration.AddressInfo.SendMode
            Case "Fax" '15.0-
                Return True
            Case "Ifax" '17.0-
                Return True
            Case "SipFax" '15.0-
                Return True
            Case "IPAddressFax" '17.0-
                Return True
            ' Email, Smb, Box, Ftp, Abbr, GroupAbbr, "None" and unknown modes all land here.
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Program-key overload. The four direct fax modes return True as in the CAbbr overload, and
    ''' Abbr or GroupAbbr references are fax addresses when their number appears in the matching
    ''' list. The stored number is normalised before lookup, so AbbrNo "012" is looked up as "12",
    ''' and the lists must hold plain decimal strings.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, ByVal faxGroupList As Specialized.StringCollection) As Boolean
        ' Nothing in the chain returns False. The two lists are read only for Abbr and GroupAbbr,
        ' so other modes accept Nothing for them.
        If target Is Nothing Then Return False
        If target.SendConfiguration Is Nothing Then Return False
        If target.SendConfiguration.AddressInfo Is Nothing Then Return False

        If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then Return False

        Select Case target.SendConfiguration.AddressInfo.SendMode
            Case "Fax" 'MF1.4-MF5.2, SB1.0-SB1.1.2
                Return True
            Case "Ifax" 'MF6.0-
                Return True
            Case "SipFax"
                Return True
            Case "IPAddressFax"
                Return True
            Case "Abbr" 'SB1.0-SB1.1.2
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

    ''' <summary>
    ''' Versions 4.1 and later, such as 4.1 or 5.0, return at once without changes. Version 4.0 and
    ''' anything below major 4 go on to the check. There, a key in simple user authentication that
    ''' uses no server authentication, does not track with authentication and allows the public user
    ''' has the public user switched off. Every other setting is left as it is.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAuth(ByVal targetAuth As CAuthentication, oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        If oapVersion.Major > 4 Then
            Exit Sub
        End If
        If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
            Exit Sub
        End If
        If targetAuth.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth AndAlso targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() = False _
        AndAlso targetAuth.AuthSetting.IsTrackWithAuthentication = False AndAlso targetAuth.AuthSetting.AuthMode.IsPublicUser = True Then
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
        End If
    End Sub
    ''' <summary>
    ''' Changes sourceAuth, never targetAuth. It decides whether sourceAuth's device authentication
    ''' can be kept from targetAuth's method and card type, the version, and the card types that
    ''' oCanCard enables. When the setting cannot be kept, the setting objects are replaced with new
    ''' empty ones and DeviceAuthMethod is set to "None". When it can, the method returns and leaves
    ''' the kept setting as it was.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As CAuthDeviceSetting, ByVal sourceAuth As CAuthDeviceSetting, oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        ' A target with no device authentication only empties both setting objects; sourceAuth's
        ' DeviceAuthMethod is left unchanged in this case.
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            sourceAuth.CardAuthSetting = New CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
            Exit Sub
        End If
        ' Different methods on the two sides cannot be carried over, so sourceAuth is reset fully.
        If Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
            sourceAuth.CardAuthSetting = New CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
            sourceAuth.DeviceAuthMethod = "None"
            Exit Sub
        End If

        ' From here on both sides use the same method. For biometric authentication the card
        ' setting is always emptied. The Au102 device type is kept only with major version 4, and
        ' other biometric device types are kept at every version.
        If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
            sourceAuth.CardAuthSetting = New CCardAuthSetting
            If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                ' For example, major 3 or 5 drops an Au102 setup, while major 4 keeps it.
                If oapVersion.Major <> 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
                End If
                Exit Sub
            End If
        ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
            ' For card authentication the biometric setting is always emptied. Versions before
            ' 3.1, meaning any major below 3 or exactly 3.0, cannot keep the card setting, so
            ' every case below runs with 3.1 or later.
            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
            If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                sourceAuth.DeviceAuthMethod = "None"
                sourceAuth.CardAuthSetting = New CCardAuthSetting
                Exit Sub
            End If
            ' Selection is by sourceAuth's card type. Each case checks, in order, that the version
            ' supports the type, that oCanCard enables it, and whether targetAuth's card type is
            ' compatible. Failing any step resets the card setting and the method.
            Select Case sourceAuth.AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If Not oCanCard.EnableMifare Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        ' Mifare cannot be kept when the target uses HID or HidiClass cards; any
                        ' other target type keeps it.
                        If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If Not oCanCard.EnableFelica Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        ' Felica follows the same rule as Mifare, using its own enable flag.
                        If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HID
                    ' HID is unavailable at minor 2 and minor 25 of major 3, compared as whole
                    ' numbers, so 3.2 and 3.25 fail while 3.1 or 3.3 pass. Unlike Mifare, HID is
                    ' kept only when the target also uses HID or HidiClass.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableHid Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    ' This type needs version 3.4 or later and also excludes 3.25, whose minor 25
                    ' is not below 4. For example, 3.3 fails while 3.4 and 4.0 pass. Once enabled,
                    ' it is kept unless the target uses HID or HidiClass.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableFcfCampus Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) AndAlso Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    ' FcfGeneral, Ssfc, MifarePid and LegicPid below repeat the FcfCampus rules,
                    ' each with its own enable flag.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableFcfGeneral Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) AndAlso Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableSsfc Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) AndAlso Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableMifarePid Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) AndAlso Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableLegicPid Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) AndAlso Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidiClass
                    ' HidiClass needs major 4 or later and is kept only when the target uses HID
                    ' or HidiClass.
                    If (oapVersion.Major < 4) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableHidiClass Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HID) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    ' Multiple needs major 4 or later and is kept only when the target type is
                    ' also Multiple.
                    If (oapVersion.Major < 4) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableMultiple Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                                Exit Sub
                            End If
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    ' Android needs major 6 or later plus the device flag; the target's card type
                    ' is not checked.
                    If (oapVersion.Major < 6) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Exit Sub
                    Else
                        If Not oCanCard.EnableAndroid Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If
                ' Any other card type is neither checked nor reset.
                Case Else

            End Select
        End If
    End Sub
End Class
End Namespace
