' Converts abbr entries, group abbrs, program keys and authentication settings into the shape that
' a given API version accepts, changing the passed objects in place. UpdateAbbr and
' UpdateProgramKey share one approach: they take a copy of the object, clear its per-mode parts,
' and then restore from that copy only the parts that match the send mode. Some fields are removed
' whatever the mode, and others are filled with fixed values. clearSubObject does the bulk
' clearing through reflection, and the two IsFaxAddress overloads decide which entries count as
' fax. UpdateGroup and UpdateProgramKey also depend on lists of fax abbr and group numbers that
' the caller builds beforehand. The auth methods change settings according to the major and minor
' version, and for device auth they also check hardware capability flags.
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Utility
    ''' <summary>
    ''' This class for converting model for different API/CS version.
    ''' </summary>
    Public Class CVersionConvertUtility

        ''' <summary>
        ''' Converts abbr for connected device to target version.
        ''' </summary>
        ''' <param name="target">Abbr need to be converted</param>
        ''' <param name="oapVersion">API version</param>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAbbr(target As CAbbr, oapVersion As ExVersion)
            Try
                ' The copy must be taken before the clearing below, because every kept value is
                ' restored from it. SendMode itself is never cleared, so the Select Case still
                ' sees the incoming mode. Any exception ends the conversion and is passed to the
                ' caller, and target keeps only the steps done before it.
                Dim sourceAbbr As CAbbr = target.Copy

                ' Every address sub-mode is cleared here, so that at most one of them survives
                ' through the Select Case below. A mode that is not restored there leaves the
                ' converted abbr with none of these parts.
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
                target.SendConfiguration.AddressInfo.IPFaxT38 = Nothing
                target.EnableCommunicationSetting = sourceAbbr.EnableCommunicationSetting
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' Each case restores the sub-mode for its own send mode, and fax-type modes also
                ' restore the FaxConfiguration parts they use, each taken as a fresh Copy from the
                ' snapshot. "None" and any value not listed leave everything cleared. For example,
                ' an "Smb" abbr keeps only SmbMode, and its FaxConfiguration parts stay Nothing.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = sourceAbbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = sourceAbbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = sourceAbbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = sourceAbbr.SendConfiguration.AddressInfo.IfaxMode
                        ' If the snapshot has no IfaxMode or FaxCommonMode, this Copy call fails,
                        ' and the exception is passed on to the caller.
                        target.FaxConfiguration.IfaxMode = sourceAbbr.FaxConfiguration.IfaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = sourceAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = sourceAbbr.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = sourceAbbr.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = sourceAbbr.FaxConfiguration.FaxSendMode.Copy()
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = sourceAbbr.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = sourceAbbr.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = sourceAbbr.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = sourceAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = sourceAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = sourceAbbr.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = sourceAbbr.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = sourceAbbr.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = sourceAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "IPFaxT38"
                        target.SendConfiguration.AddressInfo.IPFaxT38 = sourceAbbr.SendConfiguration.AddressInfo.IPFaxT38.Copy()
                    Case "None"
                End Select

                ' These three are removed for every send mode after the Select Case. The value
                ' restored before the Select Case therefore does not survive the conversion.
                target.EnableCommunicationSetting = Nothing
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing

                ' FaxCommonMode is non-null here only for the modes that restored it (Ifax, Fax,
                ' SipFax, IPAddressFax). The guard skips the stripping for every other mode.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

            Catch ex As Exception
                ' A bare Throw passes the same exception up with its original stack trace.
                Throw
            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Converts group abbr list for connected device to target version.
        ''' </summary>
        ''' <param name="targetList">Group abbr list need to be converted</param>
        ''' <param name="referAbbrList">Abbr list be referred</param>
        ''' <param name="oapVersion">API version</param>
        <CLSCompliant(False)>
        Public Shared Sub UpdateGroup(targetList As CGroupAbbrCollection, referAbbrList As CAbbrCollection, oapVersion As ExVersion)
            ' From major version 3 on, every group is sent as "Send", and referAbbrList is not
            ' consulted. Below 3, the group's type depends on the abbrs it contains.
            If oapVersion.Major >= 3 Then
                For Each groupAbbr As CGroupAbbr In targetList
                    groupAbbr.SendGroup = "Send"
                Next
            Else
                ' Holds the numbers of the fax-type abbrs, normalised through
                ' Convert.ToInt32(...).ToString(). If AbbrNo holds the text "007", the stored
                ' entry is "7".
                Dim faxAbbrList As New System.Collections.Specialized.StringCollection

                For Each abbr As CAbbr In referAbbrList
                    If IsFaxAddress(abbr) Then
                        ' A number that cannot be converted to Int32 throws here. Nothing in this
                        ' method catches the exception, so it reaches the caller.
                        faxAbbrList.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
                    End If
                Next

                For Each groupAbbr As CGroupAbbr In targetList
                    Dim hasFaxAbbr = False

                    ' The group's AbbrNoList entries are compared exactly as stored, without the
                    ' integer normalisation. An entry "07" would not match a stored "7". The loop
                    ' stops at the first match.
                    For Each no As String In groupAbbr.AbbrNoList
                        If faxAbbrList.Contains(no) Then
                            hasFaxAbbr = True
                            Exit For
                        End If
                    Next

                    ' Example: abbr 1 is "Fax" and abbr 2 is "Email". A group listing "2" and "1"
                    ' becomes "Fax" with Model "Monochrome". A group listing only "2" becomes
                    ' "Scan".
                    If hasFaxAbbr Then
                        groupAbbr.SendGroup = "Fax"
                        groupAbbr.Model = "Monochrome"
                    Else
                        groupAbbr.SendGroup = "Scan"
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Converts program key for connected device to target version.
        ''' </summary>
        ''' <param name="target">Program key for connected device</param>
        ''' <param name="faxAbbrList">Abbr list that is fax type</param>
        ''' <param name="faxGroupList">Group list that is fax type</param>
        ''' <param name="oapVersion">API version</param>
        ''' <param name="bSameDeviceSameOption">True: Same device and same option. False: Other case</param>
        <CLSCompliant(False)>
        Public Shared Sub UpdateProgramKey(target As CProgramKey, faxAbbrList As Collections.Specialized.StringCollection, faxGroupList As Collections.Specialized.StringCollection, oapVersion As ExVersion, bSameDeviceSameOption As Boolean)
            ' Unlike UpdateAbbr, this Catch discards any exception. A failure partway through
            ' therefore leaves target with only the steps done so far, and the caller is not told.
            Try
                ' Every value restored below is read from this snapshot, so it must be taken
                ' before any clearing.
                Dim sourceKey As CProgramKey = target.Copy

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
                target.SendConfiguration.AddressInfo.IPFaxT38 = Nothing

                ' The Boolean flags are turned into the lower-case strings "true" or "false" and
                ' stored in the string-form properties. For example, True.ToString() gives "True",
                ' which becomes "true".
                target.EnableCommunicationSetting = sourceKey.IsEnableCommunicationSetting.ToString().ToLower()
                target.EnableScanSetting = sourceKey.IsEnableScanSetting.ToString().ToLower()
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' This mirrors UpdateAbbr, except that here FaxSendMode is also restored for the
                ' network-fax modes. For Fax, FaxSendMode is restored only when the communication
                ' flag is on. Abbr and GroupAbbr restore the fax parts only when IsFaxAddress
                ' finds their number in the caller's fax lists.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = sourceKey.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = sourceKey.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = sourceKey.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = sourceKey.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = sourceKey.FaxConfiguration.IfaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = sourceKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = sourceKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = sourceKey.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = sourceKey.FaxConfiguration.FaxCommonMode.Copy()
                        ' This reads the flag as it stands at this point, before the FaxCapability
                        ' check below can turn it on.
                        If target.IsEnableCommunicationSetting Then target.FaxConfiguration.FaxSendMode = sourceKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = sourceKey.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = sourceKey.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = sourceKey.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = sourceKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = sourceKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = sourceKey.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = sourceKey.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = sourceKey.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = sourceKey.FaxConfiguration.FaxSendMode.Copy()
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = sourceKey.SendConfiguration.AddressInfo.AbbrNo
                        ' The lookup uses the AbbrNo restored just above. Because of that, the
                        ' restore must come before this check.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = sourceKey.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = sourceKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = sourceKey.SendConfiguration.AddressInfo.GroupAbbrNo
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = sourceKey.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = sourceKey.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "IPFaxT38"
                        target.SendConfiguration.AddressInfo.IPFaxT38 = sourceKey.SendConfiguration.AddressInfo.IPFaxT38.Copy()
                    Case "None"
                End Select

                ' This reads the snapshot's FaxCommonMode directly, so the snapshot must have one.
                ' A fax capability of "true" forces communication on. The next block then brings
                ' back the notification and email information.
                If "true".Equals(sourceKey.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                If target.IsEnableCommunicationSetting Then
                    ' NotificationMode is copied only when the snapshot has one. EmailInfo is
                    ' copied without such a check.
                    If sourceKey.SendConfiguration.NotificationMode IsNot Nothing Then target.SendConfiguration.NotificationMode = sourceKey.SendConfiguration.NotificationMode.Copy()
                    target.SendConfiguration.EmailInfo = sourceKey.SendConfiguration.EmailInfo.Copy()
                End If

                ' This is the same stripping as in UpdateAbbr. It applies only when some case
                ' above restored FaxCommonMode.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

                ' When the key is not going to the same device with the same option, the scan
                ' setting is turned off. As a result, the Else branch below drops all three job,
                ' print and scan configurations.
                If Not bSameDeviceSameOption Then
                    target.IsEnableScanSetting = False
                End If

                ' Each sub-object is copied, cleared as a whole with clearSubObject, and then
                ' given back only the listed fields from the snapshot. Whatever is not listed ends
                ' up Nothing.
                If target.IsEnableScanSetting Then
                    target.JobCommonConfiguration = sourceKey.JobCommonConfiguration.Copy()
                    ' clearSubObject nulls every readable and writable property of JobInfo, so the
                    ' name has to be copied back afterwards.
                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = sourceKey.JobCommonConfiguration.JobInfo.JobName
                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = sourceKey.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = sourceKey.JobCommonConfiguration.ColorInfo.Mode
                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = sourceKey.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = sourceKey.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = sourceKey.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = sourceKey.JobCommonConfiguration.ImageAdjust.MonochromeDensity
                    ' The whole ScanConfiguration is kept as copied when the key is not a fax
                    ' address. Only fax addresses go through the clear-and-restore below.
                    target.ScanConfiguration = sourceKey.ScanConfiguration.Copy()
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing
                        target.ScanConfiguration.DuplexMode = sourceKey.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = sourceKey.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = sourceKey.ScanConfiguration.DividedReading
                        target.ScanConfiguration.Thick = sourceKey.ScanConfiguration.Thick
                        ' A missing or empty Thick becomes "false", so the converted key always
                        ' carries an explicit value. NoImageAreaErase below gets the same default.
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If
                        target.ScanConfiguration.NoImageAreaErase = sourceKey.ScanConfiguration.NoImageAreaErase
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If
                        target.ScanConfiguration.DoneStamp = sourceKey.ScanConfiguration.DoneStamp
                        target.ScanConfiguration.OriginalOrientation = sourceKey.ScanConfiguration.OriginalOrientation.Copy()
                        target.ScanConfiguration.OriginalImage = sourceKey.ScanConfiguration.OriginalImage.Copy()
                        target.ScanConfiguration.OriginalSize = sourceKey.ScanConfiguration.OriginalSize.Copy()
                        ' With automatic size detection on, the explicit Dimension, SizeCode and
                        ' FeedDirection are dropped. Bind below works the same way with Direction,
                        ' Enable and Value. A missing AutoInfo counts as not automatic.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If
                        target.ScanConfiguration.SpecialOriginModeType = sourceKey.ScanConfiguration.SpecialOriginModeType
                        target.ScanConfiguration.Resolution = sourceKey.ScanConfiguration.Resolution.Copy()
                        ' The Resolution is kept, but its Dpi is always dropped.
                        target.ScanConfiguration.Resolution.Dpi = Nothing
                        target.ScanConfiguration.FileFormat = sourceKey.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = sourceKey.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = sourceKey.ScanConfiguration.OutputPageMode
                        target.ScanConfiguration.OriginalErase = sourceKey.ScanConfiguration.OriginalErase.Copy()
                        target.ScanConfiguration.Bind = sourceKey.ScanConfiguration.Bind.Copy()
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If
                        target.ScanConfiguration.BookCopy = sourceKey.ScanConfiguration.BookCopy.Copy()
                    End If
                    ' The print configuration is cut down to TextPrintInfo. Inside TextPrintInfo,
                    ' only the four stamp objects survive, and each is copied from the snapshot,
                    ' which must therefore have all four.
                    target.PrintConfiguration = sourceKey.PrintConfiguration.Copy()
                    clearSubObject(target.PrintConfiguration)
                    target.PrintConfiguration.TextPrintInfo = sourceKey.PrintConfiguration.TextPrintInfo.Copy()
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    target.PrintConfiguration.TextPrintInfo.Stamp = sourceKey.PrintConfiguration.TextPrintInfo.Stamp.Copy()
                    target.PrintConfiguration.TextPrintInfo.DateStamp = sourceKey.PrintConfiguration.TextPrintInfo.DateStamp.Copy()
                    target.PrintConfiguration.TextPrintInfo.PageStamp = sourceKey.PrintConfiguration.TextPrintInfo.PageStamp.Copy()
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = sourceKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy()
                    ' A stamp that is off, or has an empty or missing Enable, is cleared completely and left
                    ' with only Enable set to the off value. HeaderFooterStamp uses "Off" as that
                    ' value, while the other three use "false".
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
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    ' Numbering is removed whatever the stamp settings are.
                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing
                End If

                ' The SendGroup follows the same version rule as UpdateGroup. Example: on version
                ' 2.x, a key with SendMode "Abbr" and AbbrNo 5 gets "Fax" if faxAbbrList contains
                ' "5", and "Scan" if it does not.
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
        ''' Updates the model by a reflection mechanism.
        ''' </summary>
        ''' <param name="target">Model need to be updated</param>
        Private Shared Sub clearSubObject(target As Object)
            ' target must not be Nothing, because GetType is called on it straight away.
            Dim tp As Type = target.GetType()
            Dim pis As System.Reflection.PropertyInfo() = tp.GetProperties()

            ' Types whose direct base is CollectionBase are left untouched. Only the immediate
            ' base type is checked, so a deeper subclass of CollectionBase would still be cleared.
            If tp.BaseType.Name.Equals("CollectionBase") Then Return

            ' Every public property that can be both read and written is set to Nothing, which is
            ' the default for value-type properties. Read-only properties keep their values.
            For Each pi As System.Reflection.PropertyInfo In pis
                If pi.CanRead AndAlso pi.CanWrite Then
                    pi.SetValue(target, Nothing, Nothing)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Updates the model by a reflection mechanism.
        ''' </summary>
        ''' <param name="target">Model need to be updated</param>
        Private Shared Sub updateBooleanData(target As Object)
            ' This walks the object tree and rewrites string properties whose value is "true" or
            ' "false" in any letter case into the lower-case form. For example, "TRUE" becomes
            ' "true" and "False" becomes "false". Other strings are left as they are.
            Dim tp As Type = target.GetType()
            Dim pis As System.Reflection.PropertyInfo() = tp.GetProperties()

            ' As in clearSubObject, collection types are skipped, so items inside a
            ' CollectionBase-derived property are not visited.
            If tp.BaseType.Name.Equals("CollectionBase") Then Return

            Try
                For Each pi As System.Reflection.PropertyInfo In pis
                    If pi.CanRead AndAlso pi.CanWrite Then
                        If pi.PropertyType.Name.Equals("String") Then
                            Dim value As Object = Convert.ToString(pi.GetValue(target, Nothing))

                            If value IsNot Nothing Then
                                Dim strValue As String = Convert.ToString(value)

                                ' A comparison through ToLower treats "False" and "FALSE" alike.
                                ' The property is written back only when the text is one of the
                                ' two boolean words.
                                If strValue.ToLower.Equals("false") Then
                                    strValue = "false"
                                    pi.SetValue(target, strValue, Nothing)
                                ElseIf strValue.ToLower.Equals("true") Then
                                    strValue = "true"
                                    pi.SetValue(target, strValue, Nothing)
                                End If
                            End If

                        ElseIf Not pi.PropertyType.IsValueType Then
                            ' Reference-type properties that are not strings are handed to this
                            ' method again, so nested models are handled to any depth.
                            Dim value As Object = pi.GetValue(target, Nothing)

                            ' An exception thrown inside the recursive call ends this loop through
                            ' the Catch below, and the remaining properties are left unconverted.
                            updateBooleanData(value)
                        End If
                    End If
                Next

            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Checks abbr whether is fax type.
        ''' </summary>
        ''' <param name="target">Abbr need to be checked</param>
        ''' <returns>Checking result. True: Fax type. Otherwise: False</returns>
        Public Shared Function IsFaxAddress(target As CAbbr) As Boolean
            ' A missing link anywhere in the chain up to SendMode counts as not fax, so this check
            ' never throws for null input.
            If target Is Nothing Then
                Return False
            ElseIf target.SendConfiguration Is Nothing Then
                Return False
            ElseIf target.SendConfiguration.AddressInfo Is Nothing Then
                Return False
            ElseIf target.SendConfiguration.AddressInfo.SendMode Is Nothing Then
                Return False
            End If

            ' Only these four send modes count as fax for an abbr. Abbr and GroupAbbr references
            ' are not followed here, so a "GroupAbbr" entry returns False.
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
        ''' Checks program key whether is fax type.
        ''' </summary>
        ''' <param name="target">Program key need to be checked</param>
        ''' <param name="faxAbbrList">Abbr list that is fax type</param>
        ''' <param name="faxGroupList">Group list that is fax type</param>
        ''' <returns>Checking result. True: Fax type. Otherwise: False</returns>
        Public Shared Function IsFaxAddress(target As CProgramKey, faxAbbrList As Collections.Specialized.StringCollection, faxGroupList As Collections.Specialized.StringCollection) As Boolean
            ' This has the same null chain as the abbr overload. Any missing level gives False
            ' before the lists are touched.
            If target Is Nothing Then
                Return False
            ElseIf target.SendConfiguration Is Nothing Then
                Return False
            ElseIf target.SendConfiguration.AddressInfo Is Nothing Then
                Return False
            ElseIf target.SendConfiguration.AddressInfo.SendMode Is Nothing Then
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
                ' The number is normalised the same way the lists are built in UpdateGroup, so
                ' "Abbr" entries with AbbrNo "007" and "7" match the same list entry. A value that
                ' is not numeric throws, and faxAbbrList must not be Nothing for this mode.
                Case "Abbr"
                    If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString()) Then
                        Return True
                    Else
                        Return False
                    End If
                Case "GroupAbbr"
                    ' This is the same lookup against the group list. faxGroupList must be
                    ' supplied whenever a GroupAbbr key is checked.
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
        ''' Converts auth of connected device to target version.
        ''' </summary>
        ''' <param name="targetAuth">Auth of connected device</param>
        ''' <param name="oapVersion">API version</param>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAuth(targetAuth As CAuthentication, oapVersion As ExVersion)
            ' Public User (Guest) at Simple authentication is supported by AuthMode for 4.1 and earlier model.
            ' But for new model(4.2 and later), it is supported by IsTrackWithAuthentication at Simple authentication. And AuthMode can not set Public User (Guest).
            ' Therefore, when the value are converted to 4.1 and earlier, if the AuthMode is invalid(no authentication) for TrackAuthentication of Simple authentication., set IsPublicUser of AuthmMode to FALSE.
            If oapVersion.Major <= 4 Then
                ' Together with the outer check, this admits every version below 4.1. For example,
                ' 3.9 and 4.0 pass, while 4.1 and 4.2 do not.
                If oapVersion.Major <> 4 OrElse oapVersion.Minor < 1 Then
                    ' The change applies only to simple TrackAccount mode without a server auth
                    ' type and without tracking through authentication. In that case, a
                    ' public-user setting is switched off. Any other setting is left as it was.
                    If targetAuth.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then
                        If Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer AndAlso
                           Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso
                           targetAuth.AuthSetting.AuthMode.IsPublicUser Then
                            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Converts auth device setting of connected device to target version.
        ''' </summary>
        ''' <param name="oCanCard">Hardware capability for IC card</param>
        ''' <param name="targetAuth">Auth device setting of target</param>
        ''' <param name="sourceAuth">Auth device setting of connected device</param>
        ''' <param name="oapVersion">API version</param>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAuthDeviceSetting(oCanCard As DataObjectV74.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, targetAuth As CAuthDeviceSetting, sourceAuth As CAuthDeviceSetting, oapVersion As ExVersion)
            ' Decisions are based on targetAuth, but all changes are written to sourceAuth.
            ' Setting the method to "None" and putting in fresh card and biometric objects is the
            ' reset that every branch below uses to drop device auth. targetAuth.DeviceAuthMethod
            ' must not be Nothing.
            If targetAuth.DeviceAuthMethod.Equals("None") Then
                sourceAuth.CardAuthSetting = New CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
                sourceAuth.DeviceAuthMethod = "None"
            ElseIf Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                sourceAuth.CardAuthSetting = New CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
                sourceAuth.DeviceAuthMethod = "None"
            ElseIf targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                sourceAuth.CardAuthSetting = New CCardAuthSetting
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") AndAlso oapVersion.Major <> 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
                End If
            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
                If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                Else
                    ' Each card type passes up to three gates in order: a version gate, the
                    ' hardware flag in oCanCard, and compatibility with targetAuth's card type.
                    ' The first gate that fails resets sourceAuth. A type not listed here keeps
                    ' its card setting.
                    Select Case sourceAuth.AuthDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If Not oCanCard.EnableMifare Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            ' A Mifare source is kept unless the target type is Hid or HidiClass.
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                            If Not oCanCard.EnableFelica Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            ' Hid is dropped at minor versions 2 and 25 of major 3. At other
                            ' versions it still needs the hardware flag.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableHid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            ' The rule is reversed for Hid: the source is kept only when the
                            ' target is also Hid or HidiClass. Example: a Hid source with a Mifare
                            ' target is reset.
                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse
                                targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            ' Minor versions 0 to 3 and 25 of major 3 reject this type. Example:
                            ' version 3.3 resets it, while version 3.4 goes on to the hardware
                            ' check.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableFcfCampus Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            ' This uses the same version gate as FcfCampus, then its own hardware
                            ' flag. It is kept unless the target is Hid or HidiClass.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableFcfGeneral Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            ' Ssfc follows the same three gates, with EnableSsfc as its hardware
                            ' flag.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableSsfc Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            ' MifarePid uses the same version gate and the same rule about Hid
                            ' targets.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableMifarePid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            ' LegicPid uses the same pattern, with EnableLegicPid as its hardware
                            ' flag.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableLegicPid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso
                                Not targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidiClass
                            ' HidiClass needs major version 4 or later. Like Hid, it is kept only
                            ' when the target is Hid or HidiClass.
                            If oapVersion.Major < 4 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableHidiClass Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse
                                targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            ' Multiple needs major version 4 or later and the EnableMultiple flag.
                            ' It is kept only when the target type is also Multiple.
                            If oapVersion.Major < 4 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableMultiple Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse
                                targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                                Return
                            End If

                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            ' Android needs major version 6 or later and the EnableAndroid flag.
                            ' Once both pass, it is kept whatever the target's card type is.
                            If oapVersion.Major < 6 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If
                            If Not oCanCard.EnableAndroid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                Return
                            End If

                    End Select
                End If
            End If
        End Sub
    End Class
End Namespace
