' Reshapes address-book data (abbreviated entries, group entries, program keys) and authentication
' settings in place so they match what the given OAP version and device options allow. UpdateAbbr
' and UpdateProgramKey first take a Copy of the target as a snapshot, then set every
' send-mode-specific branch to Nothing, and then restore from the snapshot only the branches that
' belong to the current SendMode. The IsFaxAddress overloads decide whether an entry sends by fax;
' that decision chooses the SendGroup and which fax and scan settings survive. Abbreviated and
' group numbers are compared as text after an integer round trip, so any lists passed in must use
' the same form. clearSubObject uses reflection to blank an object's writable properties, after
' which the callers copy back only the fields they keep.
Imports System.Collections.Specialized

Namespace Utility

    ''' <summary>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CVersionConvertUtility
        ''' <summary>
        ''' change DataStructure of Abbr.
        ''' </summary>
        ''' <param name="target">(out) Mapped data</param>
        ''' <param name="oapVersion">OAP version. ver.3.x or later</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAbbr(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr, _
                                     ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' Any exception ends the remaining steps and is swallowed by the empty Catch. The
            ' caller gets no signal, and target can be left with its branches cleared in step 1
            ' but not restored in step 2.
            Try
                '0.Copy
                Dim oCopyAbbr As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr = target.Copy

                '1.Initialize
                target.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' After step 2, at most one of these address branches is set again: the one named
                ' by SendMode. The snapshot taken above is the only source for restoring it.
                target.SendConfiguration.AddressInfo.BoxMode = Nothing
                target.SendConfiguration.AddressInfo.EmailMode = Nothing
                target.SendConfiguration.AddressInfo.FaxMode = Nothing
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SmbMode = Nothing
                ' EnableCommunicationSetting is restored from the snapshot here, but step 3 sets
                ' it to Nothing again, so the abbreviated entry always ends with it cleared.
                target.EnableCommunicationSetting = oCopyAbbr.EnableCommunicationSetting

                ' The fax configuration branches are restored below only for fax-type modes.
                ' NotificationMode and EmailInfo are never restored by this method.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                '2.Map
                ' set Parameter of Send Mode
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    ' SendMode itself is never cleared, so the switch reads the original value.
                    ' The matching is exact and case-sensitive, and a mode that is not listed
                    ' restores nothing, just like "None".
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = oCopyAbbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = oCopyAbbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = oCopyAbbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = oCopyAbbr.SendConfiguration.AddressInfo.IfaxMode
                        ' Fax-type modes also restore FaxCommonMode together with their own fax
                        ' settings: Ifax restores IfaxMode, Fax restores FaxSendMode, and SipFax
                        ' and IPAddressFax restore NetworkFaxMode.
                        target.FaxConfiguration.IfaxMode = oCopyAbbr.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oCopyAbbr.FaxConfiguration.FaxCommonMode.Copy
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = oCopyAbbr.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = oCopyAbbr.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oCopyAbbr.FaxConfiguration.FaxSendMode.Copy
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = oCopyAbbr.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = oCopyAbbr.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oCopyAbbr.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oCopyAbbr.FaxConfiguration.FaxCommonMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = oCopyAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oCopyAbbr.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oCopyAbbr.FaxConfiguration.FaxCommonMode.Copy
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = oCopyAbbr.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = oCopyAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                        ' not have Parameter
                End Select

                '3.Clear
                target.EnableCommunicationSetting = Nothing
                ' TargetAddressType and SendGroup are removed from the abbreviated entry. This
                ' method assigns no SendGroup, unlike UpdateGroup and UpdateProgramKey.
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing
                ' InOutSide and NumberOfOriginal are stripped from the restored common fax mode.
                ' The Nothing check covers modes that never restore FaxCommonMode, such as Email,
                ' Smb or Abbr.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

            Catch ex As Exception
                ' nothing
            Finally
                ' nothing
            End Try
        End Sub

        ''' <summary>
        ''' change DataStructure of Group.
        ''' </summary>
        ''' <param name="targetList">(out) Mapped data</param>
        ''' <param name="referAbbrList">Abbr data.</param>
        ''' <param name="oapVersion">OAP version. ver.3.x or later</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateGroup(ByVal targetList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection, _
                                      ByVal referAbbrList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection, _
                                      ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' For OAP major version 3 or later, every group is marked "Send" without any lookup;
            ' for example, 3.0 and 6.5 both take this branch. Only versions below 3 classify
            ' groups as fax or scan.
            If 3 <= oapVersion.Major Then
                For Each groupAbbr As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr In targetList
                    groupAbbr.SendGroup = "Send"
                Next

            Else
                '0.Collect fax AddressNo list
                Dim faxAbbrList As New StringCollection
                ' Fax abbreviated numbers are stored after an integer round trip, so "007" is kept
                ' as "7". Group members are matched by exact string, so a member listed as "7"
                ' matches but "007" does not. A non-numeric AbbrNo makes Convert.ToInt32 throw,
                ' and because this method has no Try, the exception reaches the caller.
                For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In referAbbrList
                    If IsFaxAddress(abbr) Then
                        faxAbbrList.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
                    End If
                Next

                '1.Map SendGroup
                For Each groupAbbr As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr In targetList

                    ' A group counts as fax as soon as one member is a fax abbreviated number, and
                    ' the first match ends the scan. A group with no members stays non-fax.
                    Dim isFax As Boolean = False
                    For Each addressNo As String In groupAbbr.AbbrNoList
                        If faxAbbrList.Contains(addressNo) Then
                            isFax = True
                            Exit For
                        End If
                    Next

                    ' A fax group also has its Model forced to "Monochrome". A scan group keeps
                    ' whatever Model it had.
                    If isFax Then
                        groupAbbr.SendGroup = "Fax"
                        groupAbbr.Model = "Monochrome"
                    Else
                        groupAbbr.SendGroup = "Scan"
                    End If
                Next

            End If

        End Sub

        ''' <summary>
        ''' change DataStructure of ProgramKey.
        ''' </summary>
        ''' <param name="target">(out) Mapped data</param>
        ''' <param name="faxAbbrList">FAX Abbr address.</param>
        ''' <param name="faxGroupList">FAX Group address.</param>
        ''' <param name="oapVersion">OAP version. ver.3.x or later</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateProgramKey(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey, _
                                           ByVal faxAbbrList As System.Collections.Specialized.StringCollection, _
                                           ByVal faxGroupList As System.Collections.Specialized.StringCollection, _
                                           ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion, _
                                           ByVal bSameDeviceSameOption As Boolean)
            ' As in UpdateAbbr, any exception stops the conversion silently and can leave target
            ' part-way converted.
            Try
                '0.Copy
                Dim oCopyProgramKey As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey = target.Copy

                '1.Initialize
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
                ' Each flag is turned into lowercase text, so True becomes "true" and False
                ' becomes "false". The values are read from the snapshot, so they reflect the
                ' object as passed in.
                target.EnableCommunicationSetting = oCopyProgramKey.IsEnableCommunicationSetting.ToString.ToLower
                target.EnableScanSetting = oCopyProgramKey.IsEnableScanSetting.ToString.ToLower
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                '2.Map
                ' set Parameter of Send Mode
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = oCopyProgramKey.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = oCopyProgramKey.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = oCopyProgramKey.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = oCopyProgramKey.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = oCopyProgramKey.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oCopyProgramKey.FaxConfiguration.FaxCommonMode.Copy
                        ' Unlike UpdateAbbr, program keys also keep FaxSendMode for Ifax here, and
                        ' for SipFax and IPAddressFax below.
                        target.FaxConfiguration.FaxSendMode = oCopyProgramKey.FaxConfiguration.FaxSendMode.Copy
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = oCopyProgramKey.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = oCopyProgramKey.FaxConfiguration.FaxCommonMode.Copy
                        ' This test reads the flag before the FaxCapability override further down.
                        ' A key whose capability turns communication on later still has no
                        ' FaxSendMode here, so moving that override above this switch would change
                        ' the result.
                        If target.IsEnableCommunicationSetting Then
                            target.FaxConfiguration.FaxSendMode = oCopyProgramKey.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = oCopyProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = oCopyProgramKey.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oCopyProgramKey.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oCopyProgramKey.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oCopyProgramKey.FaxConfiguration.FaxSendMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = oCopyProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oCopyProgramKey.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oCopyProgramKey.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oCopyProgramKey.FaxConfiguration.FaxSendMode.Copy
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = oCopyProgramKey.SendConfiguration.AddressInfo.AbbrNo
                        ' AbbrNo is restored on the line above before IsFaxAddress runs, because
                        ' that overload reads the number from target. In the other order it would
                        ' test a cleared number. The GroupAbbr case relies on the same order.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = oCopyProgramKey.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = oCopyProgramKey.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = oCopyProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = oCopyProgramKey.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = oCopyProgramKey.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "None"
                        ' not have Parameter
                End Select

                ' Only the exact lowercase text "true" in the snapshot's FaxCapability turns
                ' communication settings on; "True" does not match. It can turn the flag on even
                ' when the original key had it off.
                If "true".Equals(oCopyProgramKey.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                ' NotificationMode and EmailInfo come back only when communication settings are
                ' enabled at this point. Otherwise they stay Nothing from step 1.
                If target.IsEnableCommunicationSetting Then
                    target.SendConfiguration.NotificationMode = oCopyProgramKey.SendConfiguration.NotificationMode.Copy
                    target.SendConfiguration.EmailInfo = oCopyProgramKey.SendConfiguration.EmailInfo.Copy
                End If


                ' As in UpdateAbbr, InOutSide and NumberOfOriginal are stripped. FaxCommonMode is
                ' still Nothing for non-fax modes, and the check skips them.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

                '
                '   Scan set in the key, reserved a transmission destination is specified when the scan does not match setting.
                '   The restricted arrangement when the scan job is validated.  
                '
                If bSameDeviceSameOption = False Then
                    ' When bSameDeviceSameOption is False, scan settings are always turned off.
                    ' This sends control to the Else branch below, which removes the job, print
                    ' and scan configurations.
                    target.IsEnableScanSetting = False
                End If

                ' JobInfo, ColorInfo and ImageAdjust are each blanked by clearSubObject, and only
                ' the listed fields are copied back: JobName; AutoInfo and Mode; and the four
                ' exposure values. Every other field on those objects ends up Nothing.
                If target.IsEnableScanSetting Then
                    target.JobCommonConfiguration = oCopyProgramKey.JobCommonConfiguration.Copy
                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = oCopyProgramKey.JobCommonConfiguration.JobInfo.JobName

                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = oCopyProgramKey.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = oCopyProgramKey.JobCommonConfiguration.ColorInfo.Mode

                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = oCopyProgramKey.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = oCopyProgramKey.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = oCopyProgramKey.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = oCopyProgramKey.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                    ' ScanConfiguration is kept whole for keys that do not send by fax. For
                    ' fax-bound keys it is blanked and rebuilt from the subset below, so any scan
                    ' field not named there is dropped.
                    target.ScanConfiguration = oCopyProgramKey.ScanConfiguration.Copy

                    'Validated when Fax
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing
                        target.ScanConfiguration.DuplexMode = oCopyProgramKey.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = oCopyProgramKey.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = oCopyProgramKey.ScanConfiguration.DividedReading
                        target.ScanConfiguration.Thick = oCopyProgramKey.ScanConfiguration.Thick
                        ' Thick and NoImageAreaErase fall back to "false" when they are missing or
                        ' empty, so both are always present on a fax-bound key.
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If
                        target.ScanConfiguration.NoImageAreaErase = oCopyProgramKey.ScanConfiguration.NoImageAreaErase
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If
                        target.ScanConfiguration.DoneStamp = oCopyProgramKey.ScanConfiguration.DoneStamp
                        target.ScanConfiguration.OriginalOrientation = oCopyProgramKey.ScanConfiguration.OriginalOrientation.Copy
                        target.ScanConfiguration.OriginalImage = oCopyProgramKey.ScanConfiguration.OriginalImage.Copy
                        target.ScanConfiguration.OriginalSize = oCopyProgramKey.ScanConfiguration.OriginalSize.Copy
                        ' With automatic size the manual size fields are removed. A missing AutoInfo
                        ' counts as not automatic; the same holds for Bind below.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If
                        target.ScanConfiguration.SpecialOriginModeType = oCopyProgramKey.ScanConfiguration.SpecialOriginModeType
                        target.ScanConfiguration.Resolution = oCopyProgramKey.ScanConfiguration.Resolution.Copy
                        ' Dpi is removed from the copied resolution; the other resolution fields
                        ' stay.
                        target.ScanConfiguration.Resolution.Dpi = Nothing
                        target.ScanConfiguration.FileFormat = oCopyProgramKey.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = oCopyProgramKey.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = oCopyProgramKey.ScanConfiguration.OutputPageMode
                        target.ScanConfiguration.OriginalErase = oCopyProgramKey.ScanConfiguration.OriginalErase.Copy
                        target.ScanConfiguration.Bind = oCopyProgramKey.ScanConfiguration.Bind.Copy
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If
                        target.ScanConfiguration.BookCopy = oCopyProgramKey.ScanConfiguration.BookCopy.Copy
                    End If

                    ' The print configuration is copied and then blanked, so only TextPrintInfo
                    ' survives. Within it, only the four stamps are restored, and Numbering is
                    ' cleared explicitly.
                    target.PrintConfiguration = oCopyProgramKey.PrintConfiguration.Copy
                    clearSubObject(target.PrintConfiguration)
                    target.PrintConfiguration.TextPrintInfo = oCopyProgramKey.PrintConfiguration.TextPrintInfo.Copy
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    target.PrintConfiguration.TextPrintInfo.Stamp = oCopyProgramKey.PrintConfiguration.TextPrintInfo.Stamp.Copy
                    target.PrintConfiguration.TextPrintInfo.DateStamp = oCopyProgramKey.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.PageStamp = oCopyProgramKey.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = oCopyProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy
                    ' A stamp that is off or has an empty or missing Enable is blanked and set back
                    ' to an explicit "false".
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
                    ' The header and footer stamp uses "Off" as its off value, not "false", so a
                    ' value of "false" here does not count as off and the stamp is kept.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else

                    ' Without scan settings, the job, print and scan configurations are removed
                    ' entirely rather than trimmed.
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing


                End If

                ' For major version 3 or later, SendGroup is always "Send". Otherwise it follows
                ' IsFaxAddress with the supplied lists: for example, an Abbr key with AbbrNo "12"
                ' gets "Fax" when faxAbbrList contains "12", and "Scan" when it does not.
                If 3 <= oapVersion.Major Then
                    target.SendConfiguration.SendGroup = "Send"
                Else


                    ' set SendGroup
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.SendConfiguration.SendGroup = "Fax"
                    Else
                        target.SendConfiguration.SendGroup = "Scan"
                    End If
                End If


            Catch ex As Exception
                ' nothing
            Finally
                ' nothing
            End Try
        End Sub

        ''' <summary>
        ''' clear the sub class. (Only boolean type.)
        ''' </summary>
        ''' <param name="target">object</param>
        ''' <remarks></remarks>
        Private Shared Sub clearSubObject(ByVal target As Object)
            ' Sets every public property that has both a getter and a setter to Nothing, whatever
            ' its type; read-only properties are kept. The callers rely on this to drop every
            ' field they do not copy back. A Nothing target throws at GetType.
            Dim systemType As Type = target.GetType()
            Dim props() As System.Reflection.PropertyInfo = systemType.GetProperties()
            '1.Error
            If systemType.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If

            '2.clear
            For Each prop As System.Reflection.PropertyInfo In props
                If prop.CanRead AndAlso prop.CanWrite Then
                    prop.SetValue(target, Nothing, Nothing)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Converting boolean type data.(true,True,TRUE,True,fALse,false,False).
        ''' Only boolean type is converted.
        ''' UpperCase and LowerCase convert to LowerCase. 
        ''' </summary>
        ''' <param name="target">object.</param>
        ''' <remarks></remarks>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            ' Walks an object graph by reflection and rewrites any string property equal to "true"
            ' or "false", ignoring case, into lowercase. For example, "TRUE" becomes "true" and
            ' "False" becomes "false". Other strings such as "On" are left as they are.
            Dim systemType As Type = target.GetType()
            Dim props() As System.Reflection.PropertyInfo = systemType.GetProperties()
            Dim oValue As Object
            Dim strBuf As String
            '1.Error
            If systemType.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If
            ' An exception ends the walk for this object silently, leaving any later properties
            ' unconverted.
            Try
                '2.convert
                For Each prop As System.Reflection.PropertyInfo In props
                    If prop.CanRead AndAlso prop.CanWrite Then
                        If prop.PropertyType.Name.Equals("String") Then

                            ' Convert.ToString returns an empty string for Nothing, so a missing
                            ' value passes the test below, matches neither word and is left
                            ' unchanged.
                            oValue = Convert.ToString(prop.GetValue(target, Nothing))
                            If oValue IsNot Nothing Then
                                strBuf = Convert.ToString(oValue)
                                If strBuf.ToLower.Equals("false") Then
                                    strBuf = "false"
                                    prop.SetValue(target, strBuf, Nothing)
                                ElseIf strBuf.ToLower.Equals("true") Then
                                    strBuf = "true"
                                    prop.SetValue(target, strBuf, Nothing)
                                End If

                            End If

                        ElseIf Not prop.PropertyType.IsValueType Then

                            ' Properties of a non-string reference type are visited recursively,
                            ' so nested settings objects are normalized as well. Value-type
                            ' properties are skipped.
                            oValue = prop.GetValue(target, Nothing)
                            updateBooleanData(oValue)

                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Is the address Abbr of Fax associate.
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFaxAddress(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As Boolean
            ' Each level of the path is checked, so an incomplete entry returns False instead of
            ' throwing.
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

            ' set SendGroup
            Select Case target.SendConfiguration.AddressInfo.SendMode
                ' Only these four SendMode values count as fax, compared exactly and
                ' case-sensitively. Abbr and GroupAbbr fall through to False here, because this
                ' overload has no lists to resolve them.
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
        ''' Is the address ProgramKey of Fax associate.
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFaxAddress(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey, _
                                            ByVal faxAbbrList As System.Collections.Specialized.StringCollection, _
                                            ByVal faxGroupList As System.Collections.Specialized.StringCollection) As Boolean
            ' The path checks match the CAbbr overload. The two lists are read only for the Abbr
            ' and GroupAbbr modes.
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

            ' set SendGroup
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
                    ' The number goes through an integer round trip before the lookup, so an
                    ' AbbrNo of "05" is looked up as "5". The list must hold numbers in that form,
                    ' and a non-numeric number makes Convert.ToInt32 throw to the caller.
                    If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
                Case "GroupAbbr"
                    ' GroupAbbrNo is matched against faxGroupList in the same round-trip form; for
                    ' example, "010" is looked up as "10".
                    If faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
            End Select

            Return False
        End Function
        ''' <summary>
        ''' change DataStructure of Auth2008.
        ''' </summary>
        ''' <param name="targetAuth">(out) Mapped data</param>
        ''' <param name="oapVersion">OAP version. ver.3.x or later</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV65.Device.CAuthentication, _
                                     ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' Versions 4.1 and later are left unchanged; for example, 5.0 and 4.1 return here,
            ' while 4.0 and 3.9 take the Else branch.
            If 4 < oapVersion.Major Then
                'nothing
            ElseIf 4 = oapVersion.Major AndAlso 1 <= oapVersion.Minor Then
                'nothing
            Else
                ' Below 4.1, the public-user flag is turned off only when all of these hold: the
                ' simple mode is MiddleServer, the auth type is not a server type, and tracking
                ' with authentication is off. No other setting is changed.
                If targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                    If targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                        If targetAuth.AuthSetting.IsTrackWithAuthentication = False Then
                            If targetAuth.AuthSetting.AuthMode.IsPublicUser = True Then
                                targetAuth.AuthSetting.AuthMode.IsPublicUser = False
                            End If
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' change DataStructure of Auth2018.
        ''' </summary>
        ''' <param name="oCanCard">Card types enabled on the device</param>
        ''' <param name="targetAuth">(out) Mapped Custom auth data</param>
        ''' <param name="sourceAuth">(out) Mapped Device auth data</param>
        ''' <param name="oapVersion">OAP version. ver.3.x or later</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuthDeviceSetting(oCanCard As DataObjectV65.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, targetAuth As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                     sourceAuth As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                     ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)

            ' targetAuth is only read; every change is made to sourceAuth. When the target method
            ' is "None", the source's card and biometric settings are replaced with newly
            ' constructed objects, but the source's DeviceAuthMethod is left as it is.
            If targetAuth.DeviceAuthMethod.Equals("None") Then
                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
            ElseIf Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                sourceAuth.DeviceAuthMethod = "None"
            ElseIf targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                ' The Au102 biometric device is kept only on major version 4; any other major
                ' version resets the source to "None".
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                    If Not oapVersion.Major = 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.BiometricAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                    End If
                End If
            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                sourceAuth.BiometricAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                ' Card authentication needs version 3.1 or later. Versions 2.x and 3.0 reset the
                ' source and leave at once, so the version checks below only ever see 3.1 and
                ' later.
                If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                    Exit Sub
                End If
                ' Each card type either keeps the source's card settings or sets the method to
                ' "None" with a newly constructed CCardAuthSetting. Whether it is kept depends on
                ' the version, on the card flags in oCanCard and on the target's AuthDataType.
                Select Case sourceAuth.AuthDataType
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica ' Felica - Mifare
                        ' The Felica case checks oCanCard.EnableMifare. Even when that flag allows
                        ' it, the source is reset if the target uses Hid or HidIClass.
                        If oCanCard.EnableMifare = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        End If

                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        ' The Mifare case checks oCanCard.EnableFelica and applies the same Hid
                        ' and HidIClass rule as the Felica case.
                        If oCanCard.EnableFelica = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        ' AndAlso binds tighter than OrElse, so exactly versions 3.2 and 3.25
                        ' reset. Otherwise Hid is kept only when EnableHid is on and the target is
                        ' also Hid or HidIClass, which is the opposite of the rule the other card
                        ' types follow.
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor = 2 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableHid = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFCampus
                        ' Versions 3.1 to 3.3 and 3.25 reset; 3.4, 3.26 and all 4.x and later go
                        ' on to the EnableFcfCampus flag and the Hid and HidIClass rule.
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableFcfCampus = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFGeneral
                        ' FCFGeneral uses the same version gate as FCFCampus, with
                        ' EnableFcfGeneral as its flag.
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableFcfGeneral = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                        ' SSFC uses the same version gate, with EnableSsfc as its flag.
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableSsfc = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        ' MifarePid uses the same version gate, with EnableMifarePid as its flag.
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableMifarePid = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        ' LegicPid uses the same version gate, with EnableLegicPid as its flag.
                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableLegicPid = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        ' HidIClass needs major version 4 or later and EnableHidiClass. Like Hid,
                        ' it is kept only when the target is also Hid or HidIClass.
                        If oapVersion.Major < 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableHidiClass = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                    targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        ' Multiple needs major version 4 or later and EnableMultiple, and it is
                        ' kept only when the target's type is also Multiple.
                        If oapVersion.Major < 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableMultiple = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Else
                                If Not (targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse _
                                        targetAuth.AuthDataType.Equals(DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple)) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                                End If
                            End If
                        End If
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                        ' Android needs major version 6 or later and EnableAndroid. The target's
                        ' card type is not consulted for it.
                        If oapVersion.Major < 6 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Else
                            If oCanCard.EnableAndroid = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            End If
                        End If
                    ' None and ExtraCardType leave the source unchanged, and so does any type not
                    ' listed in this Select.
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        'nothing
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        'nothing
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        'nothing
                    Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        'nothing
                End Select
            End If
        End Sub
    End Class
End Namespace
