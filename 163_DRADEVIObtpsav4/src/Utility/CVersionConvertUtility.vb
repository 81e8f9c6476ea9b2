' Adjusts device configuration objects to fit a given ExVersion: it clears fields the version or
' destination cannot take and keeps those that fit. UpdateAbbr and UpdateProgramKey each snapshot
' their target and set its send and fax sub-objects to Nothing. They then restore only the ones
' matching the target's SendMode, and UpdateProgramKey also narrows job, scan and print settings
' through the reflection helper clearSubObject. UpdateGroup and UpdateProgramKey decide fax versus
' scan with the two IsFaxAddress overloads; the program key overload needs fax numbers as
' normalised decimal text, the same form UpdateGroup builds. UpdateAuth and
' UpdateAuthDeviceSetting apply version rules to authentication settings. The Update methods
' return nothing and change the objects passed to them.
Imports System.Collections.Specialized
Imports System.Reflection
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter


Namespace Utility


    ''' <summary>
    ''' Holds no state and every member is Shared, so calls need no instance and affect one another
    ''' only through the objects passed in.
    ''' </summary>
    Public Class CVersionConvertUtility


        ''' <summary>displaynameIDconfig(C70Displayname)
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="oapVersion"></param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAbbr(ByVal target As DataObjectV71.Device.Address.CAbbr, ByVal oapVersion As ExVersion)
            ' Any exception is passed on to the caller. Steps already applied stay applied.
            Try
                ' The snapshot is taken before any field is cleared, and every value restored
                ' below is read from oldAbbr, so this line must stay first and oldAbbr must still
                ' hold its values after target's fields are set to Nothing.
                Dim oldAbbr As CAbbr = target.Copy
                ' Every per-mode address sub-object is cleared here. The Select Case below puts
                ' back only the one named by SendMode, which is itself never cleared and so still
                ' drives that choice.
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
                ' The Nothing assignment after the Select Case overrides this value, so
                ' EnableCommunicationSetting is Nothing on return whatever oldAbbr held.
                target.EnableCommunicationSetting = oldAbbr.EnableCommunicationSetting
                ' All four fax sub-objects are cleared as well; only fax-type send modes bring
                ' back FaxCommonMode and their own mode object. FaxConfiguration is dereferenced
                ' here, so it must not be Nothing on entry.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                ' Notification mode and email info are dropped for every address; unlike
                ' UpdateProgramKey, nothing in this method restores them.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' Example: SendMode "Ifax" restores the Ifax address mode plus IfaxMode and
                ' FaxCommonMode from the fax configuration, leaving FaxSendMode and NetworkFaxMode
                ' as Nothing. "None", Nothing or any value not listed restores nothing, so every
                ' cleared field stays Nothing.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        ' Address mode objects are assigned from oldAbbr as they are, while the
                        ' fax sub-objects in the fax-type cases go through Copy.
                        target.SendConfiguration.AddressInfo.EmailMode = oldAbbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = oldAbbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = oldAbbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = oldAbbr.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = oldAbbr.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oldAbbr.FaxConfiguration.FaxCommonMode.Copy
                    ' Plain fax keeps FaxSendMode alongside FaxCommonMode, whereas Ifax keeps
                    ' IfaxMode in its place.
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = oldAbbr.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = oldAbbr.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oldAbbr.FaxConfiguration.FaxSendMode.Copy
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = oldAbbr.SendConfiguration.AddressInfo.FtpServerMode
                    ' SipFax and IPAddressFax share the same fax restore, NetworkFaxMode and
                    ' FaxCommonMode, and differ only in their own address mode.
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = oldAbbr.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oldAbbr.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oldAbbr.FaxConfiguration.FaxCommonMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = oldAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oldAbbr.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oldAbbr.FaxConfiguration.FaxCommonMode.Copy
                    ' References to an abbreviation or a group keep only the referenced number. No
                    ' fax configuration comes back for them, because this method does not look up
                    ' what they point to.
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = oldAbbr.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = oldAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"

                End Select
                'enableCommSetting0
                target.EnableCommunicationSetting = Nothing
                'targettargetAddressType
                target.SendConfiguration.TargetAddressType = Nothing
                'sendboxsendgroup
                target.SendConfiguration.SendGroup = Nothing
                'copy:boxset
                If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                    ' FaxCommonMode is Nothing unless a fax-type mode restored it, hence the
                    ' guard. When present, the restored copy loses InOutSide and NumberOfOriginal.
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If
            Catch ex As Exception
                ' Throw without an argument rethrows the caught exception with its original stack
                ' trace.
                Throw
            End Try
        End Sub

        ''' <summary>groupconfigsendtypeBoxsendgroupset
        ''' </summary>
        ''' <param name="targetList"></param>
        ''' <param name="referAbbrList"></param>
        ''' <param name="oapVersion"></param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateGroup(ByVal targetList As CGroupAbbrCollection, ByVal referAbbrList As CAbbrCollection, ByVal oapVersion As ExVersion)

            ' Same collection reference as targetList. The loops set fields on the groups it
            ' yields, so the caller sees the changes directly and nothing is returned.
            Dim updatedGroupList As CGroupAbbrCollection = targetList

            '2.7sendgroupscansendsendgroup
            If oapVersion.Major >= 3 Then

                ' For major version 3 and above, every group gets SendGroup "Send" and
                ' referAbbrList is not read; for example, 3.0 and 4.1 take this branch and 2.7
                ' does not.
                For Each targetGroup As CGroupAbbr In updatedGroupList
                    targetGroup.SendGroup = "Send"
                Next
            Else
                'fax
                Dim faxNoList As New StringCollection

                ' Collects the numbers of fax-type entries in referAbbrList using the CAbbr
                ' overload of IsFaxAddress, so Abbr and GroupAbbr entries there never count as
                ' fax.
                For Each referAddress As CAbbr In referAbbrList
                    If IsFaxAddress(referAddress) Then
                        ' Convert.ToInt32 then ToString normalises the number so it compares as
                        ' text: a stored "007" becomes "7". A Nothing number becomes "0", and text
                        ' that is not an integer throws FormatException, ending the method with
                        ' earlier groups untouched.
                        faxNoList.Add(Convert.ToInt32(referAddress.AbbrNo).ToString)
                    End If
                Next


                ' A group counts as fax when any one of its AbbrNoList entries is in faxNoList.
                ' The match is exact text, so entries must already be normalised: "7" matches,
                ' "007" does not.
                For Each targetGroup As CGroupAbbr In updatedGroupList
                    Dim isFax As Boolean = False
                    For Each abbrNo As String In targetGroup.AbbrNoList
                        If faxNoList.Contains(abbrNo) Then
                            isFax = True
                            ' The first match settles the group, so its remaining numbers are not
                            ' checked.
                            Exit For
                        End If
                    Next
                    If isFax Then
                        ' Fax groups are also forced to Model "Monochrome"; groups marked "Scan"
                        ' keep whatever Model they had.
                        targetGroup.SendGroup = "Fax"
                        targetGroup.Model = "Monochrome"
                    Else
                        ' A group whose AbbrNoList is empty, or holds no fax number, ends up as
                        ' "Scan".
                        targetGroup.SendGroup = "Scan"
                    End If
                Next

            End If

        End Sub


        ''' <summary>eSF
        ''' targetgroupconfigtarget
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="faxAbbrList"></param>
        ''' <param name="faxGroupList"></param>
        ''' <param name="oapVersion"></param>
        ''' <param name="bSameDeviceSameOption"></param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateProgramKey(ByVal target As CProgramKey, ByVal faxAbbrList As StringCollection, ByVal faxGroupList As StringCollection, ByVal oapVersion As ExVersion, ByVal bSameDeviceSameOption As Boolean)
            ' Any exception is passed on to the caller. Steps already applied stay applied,
            ' including cleared configurations.
            Try
                ' Snapshot taken before clearing. All restores below read from old, so nothing may
                ' be cleared ahead of this line.
                Dim old As CProgramKey = target.Copy
                ' As in UpdateAbbr, every per-mode address sub-object is cleared, and the Select
                ' Case restores only the one named by the unchanged SendMode.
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
                'auto
                target.EnableCommunicationSetting = (old.IsEnableCommunicationSetting).ToString.ToLower
                ' IsEnableScanSetting is read again later, after bSameDeviceSameOption may have
                ' forced it to False.
                target.EnableScanSetting = (old.IsEnableScanSetting).ToString.ToLower
                ' Fax sub-objects, notification mode and email info are cleared. The fax ones come
                ' back per send mode; the other two come back only if communication setting ends
                ' up enabled.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' Example: SendMode "Abbr" restores AbbrNo and, if that number is in faxAbbrList,
                ' also FaxCommonMode and FaxSendMode; otherwise the fax configuration stays empty.
                ' Unlike UpdateAbbr, Ifax, SipFax and IPAddressFax here also restore FaxSendMode.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = old.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = old.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = old.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = old.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = old.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = old.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = old.FaxConfiguration.FaxSendMode.Copy
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = old.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = old.FaxConfiguration.FaxCommonMode.Copy
                        ' Plain fax gets FaxSendMode back only if IsEnableCommunicationSetting is
                        ' true at this point, which is before the FaxCapability check below can
                        ' turn it on.
                        If target.IsEnableCommunicationSetting Then
                            target.FaxConfiguration.FaxSendMode = old.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = old.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = old.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = old.FaxConfiguration.NetworkFaxMode.Copy()
                        target.FaxConfiguration.FaxCommonMode = old.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = old.FaxConfiguration.FaxSendMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = old.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = old.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = old.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = old.FaxConfiguration.FaxSendMode.Copy
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = old.SendConfiguration.AddressInfo.AbbrNo
                        ' The number is restored on the line above because IsFaxAddress reads it
                        ' from target. Swapping the two lines would look up "0" instead of the
                        ' real number.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = old.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = old.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = old.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' Same order rule: GroupAbbrNo must be on target before IsFaxAddress looks
                        ' it up in faxGroupList.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = old.FaxConfiguration.FaxCommonMode.Copy()
                            target.FaxConfiguration.FaxSendMode = old.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "None"

                End Select

                'False
                If "true".Equals(old.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                '/
                If target.IsEnableCommunicationSetting Then
                    target.SendConfiguration.NotificationMode = old.SendConfiguration.NotificationMode.Copy
                    target.SendConfiguration.EmailInfo = old.SendConfiguration.EmailInfo.Copy()
                End If
                'copy:boxset
                If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                    ' Same clean-up as in UpdateAbbr: a restored fax common mode loses InOutSide
                    ' and NumberOfOriginal.
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

                'scanlink
                If Not bSameDeviceSameOption Then

                    ' Scan settings are dropped unless the caller reports the same device and
                    ' option set. This flag can only turn the setting off, never on.
                    target.IsEnableScanSetting = False
                End If

                If target.IsEnableScanSetting Then
                    ' Job settings are copied whole and then narrowed: each sub-object is emptied
                    ' by clearSubObject, and only listed fields come back from old. JobInfo keeps
                    ' only JobName, and ColorInfo keeps AutoInfo and Mode.
                    target.JobCommonConfiguration = old.JobCommonConfiguration.Copy
                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = old.JobCommonConfiguration.JobInfo.JobName
                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = old.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = old.JobCommonConfiguration.ColorInfo.Mode
                    ' ImageAdjust keeps auto exposure, background density, brightness and
                    ' monochrome density; any other property it has is left as Nothing.
                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = old.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = old.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = old.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = old.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                    ' ScanConfiguration is copied whole, and only a fax destination narrows it, so
                    ' non-fax keys keep every scan field from old.
                    target.ScanConfiguration = old.ScanConfiguration.Copy

                    'fax
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then

                        'Not support copy:copy:scanset
                        clearSubObject(target.ScanConfiguration)

                        ' After clearSubObject empties the scan configuration, fields are restored
                        ' from old one by one; NegPosReverse and Mirror stay Nothing.
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing
                        target.ScanConfiguration.DuplexMode = old.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = old.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = old.ScanConfiguration.DividedReading
                        'thicknoImageAreaErase
                        target.ScanConfiguration.Thick = old.ScanConfiguration.Thick
                        ' Thick and NoImageAreaErase default to "false" when old has them as
                        ' Nothing or empty, so a fax key always carries an explicit value for
                        ' both.
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If
                        target.ScanConfiguration.NoImageAreaErase = old.ScanConfiguration.NoImageAreaErase
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If

                        target.ScanConfiguration.DoneStamp = old.ScanConfiguration.DoneStamp
                        target.ScanConfiguration.OriginalOrientation = old.ScanConfiguration.OriginalOrientation.Copy()
                        target.ScanConfiguration.OriginalImage = old.ScanConfiguration.OriginalImage.Copy()
                        target.ScanConfiguration.OriginalSize = old.ScanConfiguration.OriginalSize.Copy

                        ' With automatic size detection, the explicit size fields are dropped. A
                        ' missing AutoInfo counts as not automatic.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If

                        target.ScanConfiguration.SpecialOriginModeType = old.ScanConfiguration.SpecialOriginModeType
                        target.ScanConfiguration.Resolution = old.ScanConfiguration.Resolution.Copy()
                        ' Resolution is copied from old, then its Dpi is removed.
                        target.ScanConfiguration.Resolution.Dpi = Nothing
                        target.ScanConfiguration.FileFormat = old.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = old.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = old.ScanConfiguration.OutputPageMode
                        target.ScanConfiguration.OriginalErase = old.ScanConfiguration.OriginalErase.Copy()
                        'bindmargin
                        target.ScanConfiguration.Bind = old.ScanConfiguration.Bind.Copy

                        ' When binding is automatic, its Direction, Enable and Value are removed.
                        ' Any other AutoInfo, including Nothing, keeps all three.
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If

                        ' BookCopy is the last field restored; any scan property not put back
                        ' between clearSubObject and here stays Nothing for fax destinations.
                        target.ScanConfiguration.BookCopy = old.ScanConfiguration.BookCopy.Copy()
                    End If
                    ' PrintConfiguration is taken from old and emptied, then TextPrintInfo is
                    ' copied back and emptied in turn, so only the four stamp objects survive
                    ' inside it.
                    target.PrintConfiguration = old.PrintConfiguration.Copy

                    'Not support copy:copy:printset
                    clearSubObject(target.PrintConfiguration)
                    target.PrintConfiguration.TextPrintInfo = old.PrintConfiguration.TextPrintInfo.Copy

                    'Not support copy:printset
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    target.PrintConfiguration.TextPrintInfo.Stamp = old.PrintConfiguration.TextPrintInfo.Stamp.Copy
                    target.PrintConfiguration.TextPrintInfo.DateStamp = old.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.PageStamp = old.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = old.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy
                    ' A stamp whose Enable is missing, empty or "false" keeps no other fields,
                    ' only Enable = "false".
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                        ' String.Equals is ordinal, so an Enable of "False" or "FALSE" does not
                        ' count as disabled, and such a stamp keeps all its fields.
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
                    ' The header/footer stamp uses "Off" rather than "false" as its disabled
                    ' value, both in the test and in the reset.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    ' Numbering is dropped whatever old held.
                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing

                Else
                    ' With scan settings disabled, the job, print and scan configurations are
                    ' removed entirely rather than narrowed.
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing

                End If


                '2.7sendgroupscansendsendgroup
                If oapVersion.Major >= 3 Then
                    ' For major version 3 and above, SendGroup is "Send" for every key. Below that
                    ' it follows the fax test; for example, under 2.x a "GroupAbbr" key whose
                    ' number is in faxGroupList becomes "Fax".
                    target.SendConfiguration.SendGroup = "Send"
                Else
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.SendConfiguration.SendGroup = "Fax"
                    Else
                        target.SendConfiguration.SendGroup = "Scan"
                    End If
                End If
            Catch ex As Exception
                ' Rethrows the caught exception unchanged.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Sets to Nothing, by reflection, every public property of the object that can be both
        ''' read and written; read-only properties keep their values. Objects whose direct base type
        ''' is named CollectionBase are left untouched, so collections keep their items. Only the
        ''' direct base type's name is compared, so a class two levels below CollectionBase is still
        ''' cleared. target must not be Nothing, because GetType is called on it.
        ''' </summary>
        Private Shared Sub clearSubObject(ByVal target As Object)
            Dim t As Type = target.GetType
            Dim targetProperties() As PropertyInfo = t.GetProperties
            If Not t.BaseType.Name.Equals("CollectionBase") Then
                For Each pi As PropertyInfo In targetProperties
                    If pi.CanRead AndAlso pi.CanWrite Then
                        pi.SetValue(target, Nothing, Nothing)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Walks an object graph by reflection and rewrites string properties reading "true" or
        ''' "false" in any letter case to lower case. For example, "TRUE" becomes "true" and "False"
        ''' becomes "false", while "Yes" or "" is left alone. Value-type properties are skipped;
        ''' other reference-type properties are visited recursively. Objects whose direct base type
        ''' is named CollectionBase are not entered.
        ''' </summary>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            Dim t As Type = target.GetType
            Dim targetProperties() As PropertyInfo = t.GetProperties
            If Not t.BaseType.Name.Equals("CollectionBase") Then
                ' Any exception inside the loop is swallowed by the empty Catch. It ends
                ' processing of this object's remaining properties, while changes already made
                ' stay.
                Try
                    For Each pi As PropertyInfo In targetProperties
                        If pi.CanRead AndAlso pi.CanWrite Then
                            If pi.PropertyType.Name.Equals("String") Then
                                ' Convert.ToString returns an empty string for Nothing, which
                                ' matches neither value, so a Nothing property stays Nothing.
                                Dim tempVal As Object = Convert.ToString(pi.GetValue(target, Nothing))
                                If tempVal IsNot Nothing Then
                                    Dim sval As String = Convert.ToString(tempVal)

                                    If sval.ToLower.Equals("false") Then
                                        sval = "false"
                                        pi.SetValue(target, sval, Nothing)
                                    ElseIf sval.ToLower.Equals("true") Then
                                        sval = "true"
                                        pi.SetValue(target, sval, Nothing)
                                    End If
                                End If
                            ElseIf Not pi.PropertyType.IsValueType Then
                                Dim tempTarget As Object = pi.GetValue(target, Nothing)
                                ' The recursive call runs GetType on the child before its own Try,
                                ' so a Nothing child throws into this frame's Catch and stops the
                                ' loop for this object.
                                updateBooleanData(tempTarget)
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        End Sub

        ''' <summary>
        ''' Treats an address as fax when its SendMode is "Fax", "Ifax", "SipFax" or "IPAddressFax".
        ''' A Nothing address, send configuration, address info or send mode gives False rather than
        ''' an exception. "Abbr" and "GroupAbbr" also give False, because this overload does not
        ''' resolve what they point to.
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
                Case "Fax", "Ifax", "SipFax", "IPAddressFax"
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Same fax test for a program key, extended to references. An "Abbr" key counts as fax
        ''' when its normalised AbbrNo is in faxAbbrList, and a "GroupAbbr" key when its normalised
        ''' GroupAbbrNo is in faxGroupList. Each list is read only for its mode and must then be
        ''' non-Nothing.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As CProgramKey, ByVal faxAbbrList As StringCollection, ByVal faxGroupList As StringCollection) As Boolean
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
                Case "Fax", "Ifax", "SipFax", "IPAddressFax"
                    Return True
                Case "Abbr"
                    ' Numbers are normalised as in UpdateGroup: AbbrNo "012" is looked up as "12",
                    ' and a Nothing number as "0". Text that is not an integer throws
                    ' FormatException instead of returning False.
                    If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString) Then
                        Return True
                    End If
                    Return False
                Case "GroupAbbr"
                    If faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString) Then
                        Return True
                    End If
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Turns public-user access off for versions below 4.1 when simple authentication is
        ''' UserAuth and both IsAuthTypeServer and IsTrackWithAuthentication are False. For example,
        ''' 4.0 and 3.9 are checked, while 4.1 and 5.0 are left unchanged.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV71.Device.CAuthentication, ByVal oapVersion As ExVersion)
            ' 2.5
            If oapVersion.Major <= 4 Then
                ' Together with the enclosing test, this admits any major version below 4 and,
                ' within major 4, only minor 0.
                If oapVersion.Major <> 4 OrElse oapVersion.Minor < 1 Then
                    If targetAuth.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                        If Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer AndAlso Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso targetAuth.AuthSetting.AuthMode.IsPublicUser Then
                            ' The flag is only ever set to False, so a second call changes
                            ' nothing.
                            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Changes only sourceAuth, reading targetAuth, the card types enabled in oCanCard and the
        ''' version. A rejection replaces the card setting with a new empty one and, except in the
        ''' first branch, sets DeviceAuthMethod to None. Nothing runs when Major is 5 or less and
        ''' Minor is 6 or less: 5.6 and 4.3 are skipped, while 5.7, 6.0 and 3.25 are processed.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV71.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As ExVersion)
            'Birdy20
            '20180608
            If Not (oapVersion.Major <= 5 AndAlso oapVersion.Minor <= 6) Then
                ' A destination with no device authentication drops the source's card and
                ' biometric settings but leaves sourceAuth.DeviceAuthMethod as it was.
                If targetAuth.DeviceAuthMethod.Equals(CAuthDeviceSetting.DeviceAuthMethod_None) Then
                    sourceAuth.CardAuthSetting = New CCardAuthSetting()
                    sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting()
                Else
                    ' When the two sides use different methods, the source is reset completely:
                    ' both settings are replaced and DeviceAuthMethod is set to None.
                    If Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                        sourceAuth.CardAuthSetting = New CCardAuthSetting()
                        sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting()
                        'check:none
                        sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                    Else
                        'card --card
                        If targetAuth.DeviceAuthMethod.Equals(CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth) Then
                            'biometric--biometric
                            sourceAuth.CardAuthSetting = New CCardAuthSetting()
                            ' Same biometric method: the card setting is always reset. The
                            ' biometric one is also reset, with method None, when the
                            ' destination's device type equals the listed string and the version
                            ' is not 4.3 or later within major 4. For example, 4.5 keeps it, while
                            ' 4.2 and 5.0 reset it.
                            If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") AndAlso (oapVersion.Major <> 4 OrElse oapVersion.Minor < 3) Then
                                'Model is au-102
                                'copy no target ==>no
                                'check:none
                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                'no:none : Model is C6085(New biometric device) Then
                                sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting()
                            End If
                        ElseIf targetAuth.DeviceAuthMethod.Equals(CAuthDeviceSetting.DeviceAuthMethod_CardAuth) Then
                            'biometric--card
                            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting()
                            ' Card method on both sides: the biometric setting is always reset,
                            ' then the source's card data type decides whether the card setting
                            ' survives.
                            If (oapVersion.Major < 3) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then

                                'C70less than 3.1,Copy not support card
                                'check no.1
                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                sourceAuth.CardAuthSetting = New CCardAuthSetting

                            Else
                                'Copy more than 3.2,
                                Select Case sourceAuth.AuthDataType
                                    ' A source with data type None or ExtraCardType stays as it is
                                    ' after the biometric reset, and the method ends.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                        'do nothing
                                        Return
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                        'do nothing
                                        Return
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                        'do nothing
                                        Return
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                        'do nothing
                                        Return
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                        'do nothing
                                        Return
                                    ' Mifare survives only when oCanCard enables it and the
                                    ' destination's card data type is neither Hid nor HidIClass.
                                    ' Otherwise the source is reset to None with an empty card
                                    ' setting.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                        If Not oCanCard.EnableMifare Then
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else
                                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                'do nothing
                                                Return
                                            End If
                                        End If
                                    ' Felica follows the same rule as Mifare, gated by
                                    ' EnableFelica.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                        'felicaenable
                                        If Not oCanCard.EnableFelica Then
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else
                                            If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                'do nothing
                                                Return
                                            End If
                                        End If
                                    ' Hid is rejected outright when Major is 3 and Minor is 2 or
                                    ' 25. Otherwise it follows the Mifare rule with EnableHid, so
                                    ' a Hid source paired with a Hid destination is reset as well.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                            'less than 3.32.5
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            'HIDenable
                                            If Not oCanCard.EnableHid Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                        ' AndAlso binds tighter than OrElse, so this reads (Major
                                        ' 3 and Minor below 4) or (Major 3 and Minor 25). Thus 3.2
                                        ' and 3.25 reject, while 3.4 and 4.0 go on to the enable
                                        ' check.
                                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                                            'less than 3.4
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            If Not oCanCard.EnableFcfCampus Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If

                                    ' FcfGeneral uses the same version gate and destination rule
                                    ' as FcfCampus, with EnableFcfGeneral.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            If Not oCanCard.EnableFcfGeneral Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If
                                    ' Ssfc uses the same version gate and destination rule, with
                                    ' EnableSsfc.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

                                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            If Not oCanCard.EnableSsfc Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If
                                    ' MifarePid uses the same version gate and destination rule,
                                    ' with EnableMifarePid.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            If Not oCanCard.EnableMifarePid Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If
                                    ' LegicPid uses the same version gate and destination rule,
                                    ' with EnableLegicPid.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                        If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                                            'no:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            If Not oCanCard.EnableLegicPid Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If

                                        End If
                                    ' HidIClass needs major version 4 or above, EnableHidiClass,
                                    ' and a destination type other than Hid or HidIClass; failing
                                    ' any of these resets the source.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                        If (oapVersion.Major < 4) Then
                                            'part:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else
                                            'hidi classenable
                                            If Not oCanCard.EnableHidiClass Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If
                                    ' Multiple needs major 4 or above and EnableMultiple. Unlike
                                    ' the other types, it is reset when the destination's type is
                                    ' also Multiple, while a Hid or HidIClass destination keeps
                                    ' it.
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                        '[Birdy20]DeviceSetting20200413
                                        If (oapVersion.Major < 4) Then
                                            'part:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else

                                            If Not oCanCard.EnableMultiple Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            Else
                                                If targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse targetAuth.AuthDataType.Equals(CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                                                    'check no.1
                                                    sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                    sourceAuth.CardAuthSetting = New CCardAuthSetting
                                                Else
                                                    'do nothing
                                                    Return
                                                End If
                                            End If
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidiClass

                                    ' Any other data type needs major 6 or above and
                                    ' EnableAndroid. When both hold, the card setting is kept
                                    ' whatever the destination's type is.
                                    Case Else
                                        If (oapVersion.Major < 6) Then
                                            'part:none
                                            'check no.1
                                            sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                                        Else
                                            If Not oCanCard.EnableAndroid Then
                                                'no:none
                                                'check no.1
                                                sourceAuth.DeviceAuthMethod = CAuthDeviceSetting.DeviceAuthMethod_None
                                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                                            End If
                                        End If
                                End Select

                            End If
                        Else
                            'no

                        End If

                    End If
                End If

            End If
        End Sub

    End Class


End Namespace
'end birdy70
