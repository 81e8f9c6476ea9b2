' Converts V54 address-book entries and authentication settings down to what an older protocol
' version accepts, changing the passed objects in place. The entry converters snapshot the target
' with Copy, blank every address branch and fax block, then restore from the snapshot only the
' parts that fit the entry's SendMode. The program-key converter also rebuilds the job, scan and
' print blocks through a reflection helper that nulls every read-write property. SendGroup comes
' from the version or from the IsFaxAddress overloads, which compare abbreviation numbers as
' integer text made by Convert.ToInt32(...).ToString. Authentication conversion writes its outcome
' into sourceAuth, using targetAuth and the enabled card types only as inputs.
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace Utility

Public Class CVersionConvertUtility

    ''' <summary>
    ''' Keeps only the address branch that the entry's SendMode names, plus the fax blocks that mode
    ''' needs, and strips fields the older schema lacks. Any exception ends the method silently, and
    ''' the changes made before it stay in place.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAbbr(ByVal target As DataObjectV54.Device.Address.CAbbr, ByVal oapVersion As ExVersion)
        'Send/Setting
        Try
            ' The restores below read from this snapshot, so it must be taken before anything on
            ' target is blanked.
            Dim source As DataObjectV54.Device.Address.CAbbr = target.Copy

            'Send/Setting/SendConfiguration/AddressInfo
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

            'Abbr/EnableCommunicationSetting
            target.EnableCommunicationSetting = source.EnableCommunicationSetting

            'Abbr/FaxConfiguration
            target.FaxConfiguration.FaxCommonMode = Nothing
            ' The four fax sub-blocks are blanked together with the address branches. Only the
            ' fax-type modes restore any of them, each as a Copy of the snapshot's block.
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing

            'Abbr/SendConfiguration/NotificationMode
            'Abbr/SendConfiguration/EmailInfo
            target.SendConfiguration.NotificationMode = Nothing
            ' Notification and e-mail info are dropped for every abbreviation entry and are not
            ' restored in this method.
            target.SendConfiguration.EmailInfo = Nothing

            'Abbr/SendConfiguration/AddressInfo
            Dim sendmode As String = target.SendConfiguration.AddressInfo.SendMode
            If sendmode = "Email" Then
                target.SendConfiguration.AddressInfo.EmailMode = source.SendConfiguration.AddressInfo.EmailMode
            ElseIf sendmode = "Smb" Then
                target.SendConfiguration.AddressInfo.SmbMode = source.SendConfiguration.AddressInfo.SmbMode
            ElseIf sendmode = "Box" Then
                target.SendConfiguration.AddressInfo.BoxMode = source.SendConfiguration.AddressInfo.BoxMode
            ElseIf sendmode = "Ifax" Then
                ' Copy is called on the snapshot's fax blocks, so a Nothing block there raises.
                ' The Catch then skips every remaining step, including the field removals further
                ' down.
                target.SendConfiguration.AddressInfo.IfaxMode = source.SendConfiguration.AddressInfo.IfaxMode
                'Abbr/FaxConfiguration/IfaxMode
                target.FaxConfiguration.IfaxMode = source.FaxConfiguration.IfaxMode.Copy
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
            ElseIf sendmode = "Fax" Then
                ' Fax keeps FaxMode, FaxCommonMode and FaxSendMode. For example, a "Fax" entry
                ' ends with those three set and IfaxMode and NetworkFaxMode left Nothing.
                target.SendConfiguration.AddressInfo.FaxMode = source.SendConfiguration.AddressInfo.FaxMode
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                'Abbr/FaxConfiguration/FaxSendMode
                target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
            ElseIf sendmode = "Ftp" Then
                target.SendConfiguration.AddressInfo.FtpServerMode = source.SendConfiguration.AddressInfo.FtpServerMode
            ElseIf sendmode = "SipFax" Then
                target.SendConfiguration.AddressInfo.SipFaxMode = source.SendConfiguration.AddressInfo.SipFaxMode
                'Abbr/FaxConfiguration/NetworkFaxMode
                target.FaxConfiguration.NetworkFaxMode = source.FaxConfiguration.NetworkFaxMode.Copy
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
            ElseIf sendmode = "IPAddressFax" Then
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = source.SendConfiguration.AddressInfo.IPAddressFaxMode
                'Abbr/FaxConfiguration/NetworkFaxMode
                target.FaxConfiguration.NetworkFaxMode = source.FaxConfiguration.NetworkFaxMode.Copy
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
            ElseIf sendmode = "Abbr" Then
                target.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            ElseIf sendmode = "GroupAbbr" Then
                target.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
            ElseIf sendmode = "None" Then
                'do nothing
            End If

            '========================================================================================
            'V3.1 remove 1) EnableCommunicationSetting ("scgfg:EnableCommunicationSetting").
            target.EnableCommunicationSetting = Nothing

            '2) TargetAddressType ("scg:TargetAddressType").
            target.SendConfiguration.TargetAddressType = Nothing
            '3) SendGroup ("scg:SendGroup").
            target.SendConfiguration.SendGroup = Nothing
            '4) Setting/FaxConfiguration/FaxCommonMode/InOutSide ("fax:InOutSide").
            '5) Setting/FaxConfiguration/FaxCommonMode/NumberOfOriginal ("fax:NumberOfOriginal").
            If target.FaxConfiguration IsNot Nothing AndAlso _
                target.FaxConfiguration.FaxCommonMode IsNot Nothing Then

                ' The guard is needed because FaxCommonMode is still Nothing for every mode other
                ' than Ifax, Fax, SipFax and IPAddressFax. Assigning through it would otherwise
                ' throw and skip the rest.
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If
            '========================================================================================


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets SendGroup on every group. For major version 3 or later the value is always "Send".
    ''' Below 3, a group becomes "Fax" when any member number belongs to a fax-type abbreviation in
    ''' referAbbrList, and "Scan" otherwise. Nothing is caught here, so a parse failure reaches the
    ''' caller.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV54.Device.Address.CGroupAbbrCollection, ByVal referAbbrList As DataObjectV54.Device.Address.CAbbrCollection, ByVal oapVersion As ExVersion)
        If oapVersion.Major >= 3 Then
            For Each target As DataObjectV54.Device.Address.CGroupAbbr In targetList
                target.SendGroup = "Send"
            Next
        Else
            ' Only built for versions below 3, where fax membership decides the group.
            Dim faxGroupList As New StringCollection
            For Each ab As DataObjectV54.Device.Address.CAbbr In referAbbrList
                If IsFaxAddress(ab) Then
                    ' Numbers are normalised to integer text, so "007" is stored as "7". A value
                    ' Convert.ToInt32 cannot parse throws here.
                    faxGroupList.Add(Convert.ToInt32(ab.AbbrNo).ToString)
                End If
            Next

            For Each target As DataObjectV54.Device.Address.CGroupAbbr In targetList
                Dim hasFaxAbbrNo As Boolean = False
                ' Member numbers are compared as stored, without the normalisation above.
                ' StringCollection.Contains is an exact, case-sensitive match.
                For Each abbrno As String In target.AbbrNoList
                    If faxGroupList.Contains(abbrno) Then
                        hasFaxAbbrNo = True
                        ' One fax member is enough to make the whole group a fax group, so
                        ' scanning stops at the first match.
                        Exit For
                    End If
                Next

                If hasFaxAbbrNo Then
                    target.SendGroup = "Fax"
                    ' Model is only written on the fax path. Scan groups keep whatever Model they
                    ' had.
                    target.Model = "Monochrome"
                Else
                    target.SendGroup = "Scan"
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like the abbreviation converter but adds four things. It keeps notification and e-mail
    ''' info when communication is enabled, and rebuilds job, scan and print settings only while
    ''' scan setting survives. It also sets SendGroup by version and treats Abbr and GroupAbbr modes
    ''' as fax when their number is in faxAbbrList or faxGroupList. Before the fax blocks are
    ''' blanked, the two Enable string flags are rewritten as "true" or "false": Boolean.ToString
    ''' gives "True" or "False", and ToLower folds them. Exceptions are swallowed.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV54.Device.Address.CProgramKey,
                                       ByVal faxAbbrList As StringCollection,
                                       ByVal faxGroupList As StringCollection,
                                       ByVal oapVersion As ExVersion,
                                       ByVal bSameDeviceSameOption As Boolean)
        'Send/Setting
        Try
            ' Snapshot for every restore below. The blanking that follows would otherwise lose the
            ' values.
            Dim source As DataObjectV54.Device.Address.CProgramKey = target.Copy

            'Send/Setting/SendConfiguration/AddressInfo
            target.SendConfiguration.AddressInfo.AbbrNo = Nothing
            ' As in the abbreviation converter, all address branches are cleared, and at most one
            ' comes back through the SendMode chain.
            target.SendConfiguration.AddressInfo.BoxMode = Nothing
            target.SendConfiguration.AddressInfo.EmailMode = Nothing
            target.SendConfiguration.AddressInfo.FaxMode = Nothing
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SmbMode = Nothing

            'Abbr/EnableCommunicationSetting
            target.EnableCommunicationSetting = source.IsEnableCommunicationSetting.ToString.ToLower
            'Abbr/EnableScanSetting
            target.EnableScanSetting = source.IsEnableScanSetting.ToString.ToLower

            'Abbr/FaxConfiguration
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing

            'Abbr/SendConfiguration/NotificationMode
            'Abbr/SendConfiguration/EmailInfo
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing

            'Abbr/SendConfiguration/AddressInfo
            Dim sendmode As String = target.SendConfiguration.AddressInfo.SendMode
            If sendmode = "Email" Then
                target.SendConfiguration.AddressInfo.EmailMode = source.SendConfiguration.AddressInfo.EmailMode
            ElseIf sendmode = "Smb" Then
                target.SendConfiguration.AddressInfo.SmbMode = source.SendConfiguration.AddressInfo.SmbMode
            ElseIf sendmode = "Box" Then
                target.SendConfiguration.AddressInfo.BoxMode = source.SendConfiguration.AddressInfo.BoxMode
            ElseIf sendmode = "Ifax" Then
                ' Unlike the abbreviation converter, Ifax here also restores FaxSendMode.
                target.SendConfiguration.AddressInfo.IfaxMode = source.SendConfiguration.AddressInfo.IfaxMode
                'Abbr/FaxConfiguration/IfaxMode
                target.FaxConfiguration.IfaxMode = source.FaxConfiguration.IfaxMode.Copy
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                'Abbr/FaxConfiguration/FaxSendMode
                target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
            ElseIf sendmode = "Fax" Then
                target.SendConfiguration.AddressInfo.FaxMode = source.SendConfiguration.AddressInfo.FaxMode
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                ' This reads the flag as just rewritten from the snapshot. The later FaxCapability
                ' override has not run yet, so it cannot change whether FaxSendMode is kept for a
                ' Fax key.
                If (target.IsEnableCommunicationSetting) Then
                    'Abbr/FaxConfiguration/FaxSendMode
                    target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
                End If
            ElseIf sendmode = "Ftp" Then
                target.SendConfiguration.AddressInfo.FtpServerMode = source.SendConfiguration.AddressInfo.FtpServerMode
            ElseIf sendmode = "SipFax" Then
                target.SendConfiguration.AddressInfo.SipFaxMode = source.SendConfiguration.AddressInfo.SipFaxMode
                'Abbr/FaxConfiguration/NetworkFaxMode
                target.FaxConfiguration.NetworkFaxMode = source.FaxConfiguration.NetworkFaxMode.Copy
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                'Abbr/FaxConfiguration/FaxSendMode
                target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
            ElseIf sendmode = "IPAddressFax" Then
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = source.SendConfiguration.AddressInfo.IPAddressFaxMode
                'Abbr/FaxConfiguration/NetworkFaxMode
                target.FaxConfiguration.NetworkFaxMode = source.FaxConfiguration.NetworkFaxMode.Copy
                'Abbr/FaxConfiguration/FaxCommonMode
                target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                'Abbr/FaxConfiguration/FaxSendMode
                target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
            ElseIf sendmode = "Abbr" Then
                target.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                ' AbbrNo must be restored first, because the blanking set it to Nothing and
                ' IsFaxAddress looks this number up in faxAbbrList.
                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    'Abbr/FaxConfiguration/FaxCommonMode
                    target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                    'Abbr/FaxConfiguration/FaxSendMode
                    target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
                End If
            ElseIf sendmode = "GroupAbbr" Then
                target.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                ' Same order rule for group keys: GroupAbbrNo is restored before it is looked up
                ' in faxGroupList.
                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    'Abbr/FaxConfiguration/FaxCommonMode
                    target.FaxConfiguration.FaxCommonMode = source.FaxConfiguration.FaxCommonMode.Copy
                    'Abbr/FaxConfiguration/FaxSendMode
                    target.FaxConfiguration.FaxSendMode = source.FaxConfiguration.FaxSendMode.Copy
                End If
            ElseIf sendmode = "None" Then
                'do nothing
            End If


            '========================================================================================
            If "true".Equals(source.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                ' A snapshot FaxCapability of exactly "true" turns communication setting on even
                ' if it was off. A snapshot without FaxCommonMode throws here, and the Catch skips
                ' every later step.
                target.IsEnableCommunicationSetting = True
            End If

            ' With communication on, whether originally or through FaxCapability, notification and
            ' e-mail info come back as copies. Otherwise they stay Nothing from the blanking.
            If target.IsEnableCommunicationSetting Then
                'Abbr/SendConfiguration/NotificationMode
                target.SendConfiguration.NotificationMode = source.SendConfiguration.NotificationMode.Copy

                'Abbr/SendConfiguration/EmailInfo
                target.SendConfiguration.EmailInfo = source.SendConfiguration.EmailInfo.Copy

            End If
            'V3.1 remove 
            '4) Setting/FaxConfiguration/FaxCommonMode/InOutSide ("fax:InOutSide").
            '5) Setting/FaxConfiguration/FaxCommonMode/NumberOfOriginal ("fax:NumberOfOriginal").
            If target.FaxConfiguration IsNot Nothing AndAlso _
                target.FaxConfiguration.FaxCommonMode IsNot Nothing Then

                ' The guard is needed because FaxCommonMode stays Nothing unless a fax mode, or a
                ' fax-listed Abbr or GroupAbbr key, restored it.
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If

            '4) EnableScanSetting //A68
            ' If it is the same forme and same user option, we need to save the scan setting as same as source.
            ' In this case, Abbr,Program, Job Template,Template have same logic to handle. So Abbr can use same code.
            If Not bSameDeviceSameOption Then
                ' Forcing this to False sends control to the Else branch below, which removes the
                ' job, print and scan blocks entirely.
                target.IsEnableScanSetting = False
            End If

            If target.IsEnableScanSetting Then
                ' Each block follows the same pattern: copy it whole from the snapshot, null all
                ' its read-write properties with clearSubObject, then put back the selected
                ' fields. Clearing first would leave nothing to assign into.
                target.JobCommonConfiguration = source.JobCommonConfiguration.Copy

                ' JobInfo ends up with only JobName.
                clearSubObject(target.JobCommonConfiguration.JobInfo)
                target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                target.JobCommonConfiguration.JobInfo.JobName = source.JobCommonConfiguration.JobInfo.JobName

                ' ColorInfo keeps only AutoInfo and Mode.
                clearSubObject(target.JobCommonConfiguration.ColorInfo)
                target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                target.JobCommonConfiguration.ColorInfo.AutoInfo = source.JobCommonConfiguration.ColorInfo.AutoInfo
                target.JobCommonConfiguration.ColorInfo.Mode = source.JobCommonConfiguration.ColorInfo.Mode

                ' ImageAdjust keeps four fields: AutoExpo, BackGroundDensity, Brightness and
                ' MonochromeDensity.
                clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                target.JobCommonConfiguration.ImageAdjust.AutoExpo = source.JobCommonConfiguration.ImageAdjust.AutoExpo
                target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = source.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                target.JobCommonConfiguration.ImageAdjust.Brightness = source.JobCommonConfiguration.ImageAdjust.Brightness
                target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = source.JobCommonConfiguration.ImageAdjust.MonochromeDensity


                ' Keys that are not fax keys keep this full copy unchanged. Fax keys have it
                ' rebuilt field by field below.
                target.ScanConfiguration = source.ScanConfiguration.Copy

                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    ' Scalar fields are copied directly and nested objects through Copy. A Nothing
                    ' nested object in the snapshot (orientation, image, size, resolution, erase,
                    ' bind or book copy) throws, and the Catch ends the method.
                    clearSubObject(target.ScanConfiguration)

                    '2)NegPosReverse
                    target.ScanConfiguration.NegPosReverse = Nothing

                    '3) Mirror
                    target.ScanConfiguration.Mirror = Nothing
                    'at here should update with same value as source.
                    target.ScanConfiguration.DuplexMode = source.ScanConfiguration.DuplexMode
                    target.ScanConfiguration.CoverAndDuplex = source.ScanConfiguration.CoverAndDuplex

                    'nothing exist should update with StringMode manual or value in BccData
                    '1)Thick
                    target.ScanConfiguration.DividedReading = source.ScanConfiguration.DividedReading
                    target.ScanConfiguration.Thick = source.ScanConfiguration.Thick
                    ' A missing or empty Thick defaults to "false", and NoImageAreaErase below
                    ' gets the same default. Other restored scalars may stay Nothing.
                    If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                        target.ScanConfiguration.Thick = "false"
                    End If

                    target.ScanConfiguration.NoImageAreaErase = source.ScanConfiguration.NoImageAreaErase
                    If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                        target.ScanConfiguration.NoImageAreaErase = "false"
                    End If

                    target.ScanConfiguration.DoneStamp = source.ScanConfiguration.DoneStamp
                    ' Nested objects are copied rather than shared, so later edits such as the
                    ' OriginalSize and Bind trimming do not touch the snapshot.
                    target.ScanConfiguration.OriginalOrientation = source.ScanConfiguration.OriginalOrientation.Copy
                    target.ScanConfiguration.OriginalImage = source.ScanConfiguration.OriginalImage.Copy

                    target.ScanConfiguration.OriginalSize = source.ScanConfiguration.OriginalSize.Copy
                    ' With automatic size the explicit size fields are removed. A Nothing AutoInfo
                    ' counts as not automatic.
                    If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                        target.ScanConfiguration.OriginalSize.Dimension = Nothing
                        target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                        target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                    End If

                    target.ScanConfiguration.SpecialOriginModeType = source.ScanConfiguration.SpecialOriginModeType
                    target.ScanConfiguration.Resolution = source.ScanConfiguration.Resolution.Copy
                    ' The resolution object is kept without its Dpi value.
                    target.ScanConfiguration.Resolution.Dpi = Nothing

                    target.ScanConfiguration.FileFormat = source.ScanConfiguration.FileFormat
                    target.ScanConfiguration.PdfMergeType = source.ScanConfiguration.PdfMergeType
                    target.ScanConfiguration.OutputPageMode = source.ScanConfiguration.OutputPageMode
                    target.ScanConfiguration.OriginalErase = source.ScanConfiguration.OriginalErase.Copy
                    target.ScanConfiguration.Bind = source.ScanConfiguration.Bind.Copy
                    ' With automatic binding, direction, enable and value are removed. A Nothing
                    ' AutoInfo counts as not automatic, like OriginalSize above.
                    If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                        target.ScanConfiguration.Bind.Direction = Nothing
                        target.ScanConfiguration.Bind.Enable = Nothing
                        target.ScanConfiguration.Bind.Value = Nothing
                    End If

                    target.ScanConfiguration.BookCopy = source.ScanConfiguration.BookCopy.Copy
                End If

                ' The print block is rebuilt for fax and non-fax keys alike. After it, only
                ' TextPrintInfo with its four stamps survives, minus Numbering.
                target.PrintConfiguration = source.PrintConfiguration.Copy
                clearSubObject(target.PrintConfiguration)

                ' Clearing PrintConfiguration set TextPrintInfo to Nothing, so it must be copied
                ' back before its stamps can be assigned.
                target.PrintConfiguration.TextPrintInfo = source.PrintConfiguration.TextPrintInfo.Copy
                clearSubObject(target.PrintConfiguration.TextPrintInfo)

                target.PrintConfiguration.TextPrintInfo.Stamp = source.PrintConfiguration.TextPrintInfo.Stamp.Copy
                target.PrintConfiguration.TextPrintInfo.DateStamp = source.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                target.PrintConfiguration.TextPrintInfo.PageStamp = source.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = source.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                ' An empty, missing or "false" Enable clears the whole stamp and leaves only
                ' Enable = "false". The test is case-sensitive.
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                    target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                End If

                ' DateStamp and PageStamp follow the same rule as Stamp: an empty, missing or
                ' exactly "false" Enable leaves only Enable = "false".
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                    target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                End If

                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                    target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                End If

                ' HeaderFooterStamp uses "Off" rather than "false" as its disabled value. An
                ' empty, missing or exactly "Off" Enable clears the stamp and writes "Off". Any
                ' other non-empty value keeps every field.
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                End If

                ' Numbering is removed whatever its content.
                target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            Else
                ' With scan setting off, the three blocks are removed outright instead of trimmed.
                target.JobCommonConfiguration = Nothing
                target.PrintConfiguration = Nothing
                target.ScanConfiguration = Nothing
            End If
            ''======================================================================================
            ' Version not over 3.00 will go to else part
            ' Version over 3.00 will go to if part
            If oapVersion.Major >= 3 Then
                target.SendConfiguration.SendGroup = "Send"
            Else
                ' For example, at version 2.x a key with SendMode "Abbr" and AbbrNo "012" is
                ' looked up as "12". If faxAbbrList holds "12", SendGroup becomes "Fax".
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
    ''' Sets every public read-write instance property of the object's runtime type to Nothing.
    ''' Objects whose direct base type is named CollectionBase are left untouched. A Nothing target
    ''' throws at GetType.
    ''' </summary>
    Private Shared Sub clearSubObject(ByVal target As Object)
        Dim ti As Type = target.GetType
        Dim piArray() As Reflection.PropertyInfo = ti.GetProperties

        ' Only the immediate base type's name is checked. A class that derives from a subclass of
        ' CollectionBase is still cleared property by property.
        If ti.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If

        For Each pi As Reflection.PropertyInfo In piArray
            If (pi.CanRead AndAlso pi.CanWrite) Then
                pi.SetValue(target, Nothing, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks the object's public read-write properties recursively. It rewrites String values equal
    ''' to "true" or "false", in any letter case, to lowercase, and descends into reference-type
    ''' properties. A Nothing child makes the recursive call throw before its own Try. This level's
    ''' Catch then ends the loop, so that object's later properties are not visited.
    ''' </summary>
    Private Shared Sub updateBooleanData(ByVal target As Object)
        Dim ti As Type = target.GetType
        Dim piArray() As Reflection.PropertyInfo = ti.GetProperties

        If ti.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If

        Try
            For Each pi As Reflection.PropertyInfo In piArray
                If (pi.CanRead AndAlso pi.CanWrite) Then
                    If (pi.PropertyType.Name.Equals("String")) Then
                        ' Convert.ToString turns Nothing into String.Empty, so data is never
                        ' Nothing. An empty string matches neither value and is left as is.
                        Dim data As Object = Convert.ToString(pi.GetValue(target, Nothing))
                        If (data IsNot Nothing) Then
                            Dim str As String = Convert.ToString(data)
                            ' For example, "TRUE" becomes "true" and "False" becomes "false",
                            ' while "Yes" or "1" stay unchanged.
                            If (str.ToLower.Equals("false")) Then
                                str = "false"
                                pi.SetValue(target, str, Nothing)
                            ElseIf (str.ToLower.Equals("true")) Then
                                str = "true"
                                pi.SetValue(target, str, Nothing)
                            End If
                        End If
                    ElseIf (Not pi.PropertyType.IsValueType) Then
                        Dim data As Object = pi.GetValue(target, Nothing)
                        updateBooleanData(data)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for the SendMode values "Fax", "Ifax", "SipFax" and "IPAddressFax",
    ''' matched exactly. A Nothing anywhere along the path to SendMode gives False.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As DataObjectV54.Device.Address.CAbbr) As Boolean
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
    ''' Treats the same four modes as fax. An "Abbr" or "GroupAbbr" key counts as fax when its
    ''' number, normalised to integer text, is in the matching list. For example, AbbrNo "0005" is
    ''' looked up as "5". A Nothing list for those modes, or a number Convert.ToInt32 cannot parse,
    ''' throws.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As DataObjectV54.Device.Address.CProgramKey, ByVal faxAbbrList As StringCollection, ByVal faxGroupList As StringCollection) As Boolean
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
    ''' End of V40==>V4.01 convert by Local person data is removed at Authentication/AuthSetting/SimpleAuthenticateMode
    ''' Before Accepted version and After Accepted-Version have different.
    ''' TFS Bug 78276 Need update in UpdateAuth() of CVersionConvertUtility class under SdkLibV4
    ''' </summary>
    ''' <param name="targetAuth"></param>
    ''' <param name="oapVersion"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV54.Device.CAuthentication, ByVal oapVersion As ExVersion)
        'Update all the local account to be invalid account since the local person feature is removed.
        If oapVersion.Major > 4 Then
            ' Major above 4, or major 4 with minor 1 or more (for example 4.1 or 5.0), leaves the
            ' data unchanged. Version 4.0 and anything lower continue.
            Return
        ElseIf oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
            Return
        End If

        ' The public-user flag is cleared only when simple mode is UserAuth, authentication is not
        ' server-based, tracking is not tied to authentication, and public user is currently on.
        ' No other field is changed.
        If (targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso
            targetAuth.AuthSetting.AuthMode.IsAuthTypeServer = False AndAlso
            targetAuth.AuthSetting.IsTrackWithAuthentication = False AndAlso
            targetAuth.AuthSetting.AuthMode.IsPublicUser) Then
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
        End If
    End Sub

    ''' <summary>
    ''' Decides which device authentication settings in sourceAuth survive, checking them against
    ''' targetAuth, the enabled card types in oCanCard and the version. Dropping means setting
    ''' DeviceAuthMethod to "None" and replacing the setting objects with new empty ones. A Nothing
    ''' DeviceAuthMethod on targetAuth throws at the first Equals.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV54.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType,
                                              ByVal targetAuth As DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting,
                                              ByVal sourceAuth As DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting,
                                              ByVal oapVersion As ExVersion)
        ' A target without device authentication clears both settings and sets
        ' sourceAuth.DeviceAuthMethod to "None".
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
            sourceAuth.DeviceAuthMethod = "None"
            Return
        ElseIf Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
            sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
            sourceAuth.DeviceAuthMethod = "None"
            Return
        ElseIf targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
            sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
            If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                If oapVersion.Major <> 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.BiometricAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                End If
            End If
            Return
        ElseIf Not targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
            Return
        End If

        ' From here both sides use "CardAuth", so the biometric settings are emptied. Versions
        ' below 3, and exactly 3.0, drop card authentication; for example, 3.0 gives "None" while
        ' 3.1 continues.
        sourceAuth.BiometricAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
        If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
            sourceAuth.DeviceAuthMethod = "None"
            sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
            Return
        End If

        ' The source card type chooses the checks. Each type is dropped when the version cannot
        ' carry it or when oCanCard does not enable it. Most types are also dropped when the
        ' target uses HID or HIDiCLASS.
        Select Case sourceAuth.AuthDataType
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                If Not oCanCard.EnableMifare Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                If Not oCanCard.EnableFelica Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                ' AndAlso binds tighter than OrElse, so this reads as 3.2 or 3.25. For example,
                ' 3.2 drops, while 3.3 moves on to the EnableHid test. An HID source is kept only
                ' when the target also uses HID or HIDiCLASS.
                If oapVersion.Major = 3 AndAlso oapVersion.Minor = 2 OrElse
                    oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableHid Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    'Hid MpUs
                Else
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                ' This reads as major 3 with minor below 4, or exactly 3.25. For example, 3.1 and
                ' 3.25 drop, while 3.4 and any 4.x continue. The same version rule repeats for the
                ' next four card types.
                If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse
                    oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableFcfCampus Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse
                    oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableFcfGeneral Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse
                    oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableSsfc Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse
                    oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableMifarePid Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse
                    oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableLegicPid Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If

            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS
                ' HIDiCLASS needs major 4 or above. Like HID, it is kept only when it is enabled
                ' and the target uses HID or HIDiCLASS.
                If oapVersion.Major < 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf Not oCanCard.EnableHidiClass Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ElseIf DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID.Equals(targetAuth.AuthDataType) OrElse
                       DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS.Equals(targetAuth.AuthDataType) Then
                    'generic HID
                Else
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                End If

                'Generic card is mapping to generic HID
            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
            Case Else
                ' Any other type is only written to debug output, which appears in debug builds
                ' only because Debug.Print is conditional. The settings stay unchanged.
                Debug.Print(sourceAuth.AuthDataType)
        End Select
    End Sub

End Class

End Namespace
