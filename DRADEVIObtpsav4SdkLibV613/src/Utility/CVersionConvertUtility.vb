Imports System.Reflection
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace Utility
    ''' <summary>
    ''' The class holds no fields and every member is Shared, so callers pass in all input, and each
    ''' Update method changes the objects it receives in place instead of returning a result.
    ''' </summary>
    Public Class CVersionConvertUtility

        ''' <summary>
        ''' Strips an abbreviation down to the address mode and fax sub-settings of its current
        ''' SendMode. For example, an abbreviation with SendMode "Fax" ends with FaxMode,
        ''' FaxCommonMode and FaxSendMode set; the other nine address modes, NotificationMode,
        ''' EmailInfo, TargetAddressType and SendGroup are all Nothing, and FaxCommonMode has
        ''' InOutSide and NumberOfOriginal removed.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAbbr(ByVal target As DataObjectV613.Device.Address.CAbbr, _
                                     ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            ' An exception anywhere below, for instance from a Nothing SendConfiguration or from
            ' calling Copy on a fax sub-object that is Nothing in the backup, is swallowed by the
            ' empty Catch and leaves target as far as it had been processed.
            Try
                ' The snapshot is taken before any clearing, and every restore below reads from
                ' oBackup rather than from target, because target's own fields are blanked first.
                Dim oBackup As DataObjectV613.Device.Address.CAbbr = target.Copy

                ' All ten address modes are blanked so that only the one chosen by SendMode in the
                ' Select below survives.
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
                target.EnableCommunicationSetting = oBackup.EnableCommunicationSetting
                ' The four fax sub-settings are cleared the same way; the fax cases below bring
                ' back only the subset each kind of fax needs.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                ' NotificationMode and EmailInfo are cleared here and never restored in this
                ' method, unlike in UpdateProgramKey.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' SendMode itself is never cleared, so it still selects what to restore. A value
                ' matching no Case, or "None", leaves every address mode and fax sub-setting
                ' Nothing.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    ' Email, Smb, Box and Ftp destinations get back only their own address mode,
                    ' with no fax settings.
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = oBackup.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = oBackup.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = oBackup.SendConfiguration.AddressInfo.BoxMode
                    ' Ifax restores its Ifax fax settings and the common ones but not FaxSendMode,
                    ' which the program-key version of this case does restore.
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = oBackup.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = oBackup.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                    ' Plain fax restores both the common and the send fax settings.
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = oBackup.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = oBackup.SendConfiguration.AddressInfo.FtpServerMode
                    ' SipFax and IPAddressFax both use NetworkFaxMode together with FaxCommonMode.
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = oBackup.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oBackup.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = oBackup.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oBackup.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                    ' Abbreviation and group references keep only the referenced number; no fax
                    ' settings are restored for them here.
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = oBackup.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = oBackup.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                End Select

                ' These fields are dropped whatever SendMode was, after the restore step has run.
                target.EnableCommunicationSetting = Nothing
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing
                ' FaxCommonMode is Nothing unless a fax case above restored it, so this guard
                ' skips non-fax abbreviations; for fax ones InOutSide and NumberOfOriginal are
                ' removed from the restored settings.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Sets SendGroup on every group abbreviation. Example with Major 2: if referAbbrList holds
        ''' abbreviation "5" with SendMode "Fax", a group whose AbbrNoList contains "5" becomes
        ''' SendGroup "Fax" with Model "Monochrome", while a group holding only scan destinations
        ''' becomes "Scan". With Major 3 or above every group becomes "Send" and referAbbrList is
        ''' not read.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV613.Device.Address.CGroupAbbrCollection, _
                                      ByVal referAbbrList As DataObjectV613.Device.Address.CAbbrCollection, _
                                      ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            '1.x 2.x
            '各FaxGroupに対し、Fax宛先を一つでも含んでいればSendGroup = "Fax" にする。
            'なければSendGroup = "Scan" にする。
            If oapVersion.Major >= 3 Then
                '3.x 4.x
                '全てのグループに対してSendGroup="Send"
                For Each targetGroup As DataObjectV613.Device.Address.CGroupAbbr In targetList
                    ' Model is left unchanged on this path.
                    targetGroup.SendGroup = "Send"
                Next
            Else
                '1.x 2.x
                '各FaxGroupに対し、Fax宛先を一つでも含んでいればSendGroup = "Fax" にする。
                'なければSendGroup = "Scan" にする。

                Dim faxList As New Specialized.StringCollection '宛先番号(String)を格納するList
                ' Only abbreviations for which IsFaxAddress returns True (SendMode Fax, Ifax,
                ' SipFax or IPAddressFax) are collected.
                For Each abbr As DataObjectV613.Device.Address.CAbbr In referAbbrList
                    If IsFaxAddress(abbr) Then
                        ' AbbrNo is converted to Int32 and back to text so leading zeros vanish,
                        ' e.g. "005" becomes "5", and a Nothing AbbrNo becomes "0". Group entries
                        ' are compared as they stand, so they match only in this normalized form.
                        ' A non-numeric AbbrNo throws, and with no Try in this method the
                        ' exception reaches the caller.
                        faxList.Add(System.Convert.ToInt32(abbr.AbbrNo).ToString)
                    End If
                Next
                For Each targetGroup As DataObjectV613.Device.Address.CGroupAbbr In targetList
                    Dim hasFaxAbbr As Boolean = False
                    ' The loop stops at the first member number found among the fax numbers; an
                    ' empty AbbrNoList leaves hasFaxAbbr False, so the group becomes "Scan".
                    For Each abbrNo As String In targetGroup.AbbrNoList
                        If faxList.Contains(abbrNo) Then
                            hasFaxAbbr = True
                            Exit For
                        End If
                    Next
                    If hasFaxAbbr Then
                        targetGroup.SendGroup = "Fax"
                        ' Fax groups are also forced to monochrome; groups that become "Scan" keep
                        ' their Model.
                        targetGroup.Model = "Monochrome"
                    Else
                        targetGroup.SendGroup = "Scan"
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Uses the same clear-and-restore pattern as UpdateAbbr, extended with fax detection of
        ''' Abbr and GroupAbbr references through faxAbbrList and faxGroupList, handling of
        ''' communication settings and a rebuild of job, scan and print settings. When
        ''' bSameDeviceSameOption is False, scan settings are switched off, so
        ''' JobCommonConfiguration, PrintConfiguration and ScanConfiguration all end Nothing.
        ''' SendGroup is set last, by the same version rule as UpdateGroup.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV613.Device.Address.CProgramKey, _
                                           ByVal faxAbbrList As Specialized.StringCollection, _
                                           ByVal faxGroupList As Specialized.StringCollection, _
                                           ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion, _
                                           ByVal bSameDeviceSameOption As Boolean)
            ' As in UpdateAbbr, any exception ends the method silently, for example when a
            ' sub-object reached through .Copy, such as FaxConfiguration.FaxSendMode, is Nothing
            ' in the backup, leaving target partly converted.
            Try
                ' Every restore below reads from this snapshot, because the target's fields are
                ' cleared first.
                Dim oBackup As DataObjectV613.Device.Address.CProgramKey = target.Copy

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

                ' The Boolean values are read from the snapshot and stored as text;
                ' Boolean.ToString yields "True" or "False", so ToLower turns them into "true" or
                ' "false".
                target.EnableCommunicationSetting = oBackup.IsEnableCommunicationSetting.ToString.ToLower
                target.EnableScanSetting = oBackup.IsEnableScanSetting.ToString.ToLower

                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' As in UpdateAbbr, SendMode is not cleared and selects what comes back. Here the
                ' network fax kinds and Ifax also restore FaxSendMode, and plain Fax restores it
                ' only when communication setting is enabled.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = oBackup.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = oBackup.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = oBackup.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = oBackup.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = oBackup.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = oBackup.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                        ' This reads the communication flag as it stands now; the FaxCapability
                        ' check after the Select may still enable it, but FaxSendMode is not
                        ' revisited then.
                        If target.IsEnableCommunicationSetting Then
                            target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = oBackup.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = oBackup.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oBackup.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy

                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = oBackup.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = oBackup.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy

                    ' AbbrNo is restored before IsFaxAddress runs because the lookup reads
                    ' target's AbbrNo; fax settings come back only when the referenced
                    ' abbreviation is in faxAbbrList.
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = oBackup.SendConfiguration.AddressInfo.AbbrNo
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy
                        End If
                    ' Likewise the group number is restored first, and fax settings come back only
                    ' when it is found in faxGroupList.
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = oBackup.SendConfiguration.AddressInfo.GroupAbbrNo
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = oBackup.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = oBackup.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "None"
                End Select

                'PSAでは、default = > true
                If "true".Equals(oBackup.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                '2.0以降はチェックが入っている時に送信設定1>送信データ設定入力画面で、全てに値をいれるのでクリアは不要。
                If target.IsEnableCommunicationSetting Then
                    target.SendConfiguration.NotificationMode = oBackup.SendConfiguration.NotificationMode.Copy
                    target.SendConfiguration.EmailInfo = oBackup.SendConfiguration.EmailInfo.Copy
                End If

                ' The guard skips keys with no restored FaxCommonMode; otherwise InOutSide and
                ' NumberOfOriginal are removed, as in UpdateAbbr.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If

                ' Whenever the devices or options differ, scan settings are switched off, which
                ' sends control to the Else branch that removes all three configurations.
                If Not bSameDeviceSameOption Then
                    target.IsEnableScanSetting = False
                End If

                ' Each block below copies a node from the snapshot, blanks it with clearSubObject
                ' and then copies back a chosen set of fields, so any field not named here ends
                ' Nothing.
                If target.IsEnableScanSetting Then

                    ' The copy must happen before clearing, because clearSubObject calls GetType
                    ' on its argument and cannot take Nothing.
                    target.JobCommonConfiguration = oBackup.JobCommonConfiguration.Copy
                    ' JobInfo keeps only JobName.
                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = oBackup.JobCommonConfiguration.JobInfo.JobName

                    ' ColorInfo keeps AutoInfo and Mode; GlossMode ends Nothing.
                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = oBackup.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = oBackup.JobCommonConfiguration.ColorInfo.Mode

                    ' ImageAdjust keeps automatic exposure, background density, brightness and
                    ' monochrome density.
                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = oBackup.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = oBackup.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = oBackup.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = oBackup.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                    ' The whole scan configuration is taken over; non-fax keys keep it as copied,
                    ' while fax keys have it trimmed in the block below.
                    target.ScanConfiguration = oBackup.ScanConfiguration.Copy

                    ' For fax destinations, or references that resolve to fax numbers,
                    ' ScanConfiguration is blanked and only fields listed here are restored;
                    ' NegPosReverse and Mirror end Nothing.
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then

                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing
                        target.ScanConfiguration.DuplexMode = oBackup.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = oBackup.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = oBackup.ScanConfiguration.DividedReading
                        target.ScanConfiguration.Thick = oBackup.ScanConfiguration.Thick

                        ' DirectCast needs Thick to be a String or Nothing; any other type throws
                        ' and ends the method through the Catch. Missing or empty text defaults to
                        ' "false".
                        If DirectCast(target.ScanConfiguration.Thick, String) Is Nothing OrElse DirectCast(target.ScanConfiguration.Thick, String).Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If

                        target.ScanConfiguration.NoImageAreaErase = oBackup.ScanConfiguration.NoImageAreaErase

                        ' NoImageAreaErase gets the same default: Nothing or empty text becomes
                        ' "false".
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(DirectCast(target.ScanConfiguration.NoImageAreaErase, String)) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If


                        target.ScanConfiguration.DoneStamp = oBackup.ScanConfiguration.DoneStamp
                        ' Each of these sub-objects must be non-Nothing in the snapshot, since
                        ' .Copy is called on it; a Nothing one throws and ends the method through
                        ' the Catch.
                        target.ScanConfiguration.OriginalOrientation = oBackup.ScanConfiguration.OriginalOrientation.Copy
                        target.ScanConfiguration.OriginalImage = oBackup.ScanConfiguration.OriginalImage.Copy
                        target.ScanConfiguration.OriginalSize = oBackup.ScanConfiguration.OriginalSize.Copy

                        ' With automatic original size (AutoInfo exactly "true"), the explicit
                        ' dimension, size code and feed direction are removed.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If

                        '<Added 2012/03/19 for CI>
                        target.ScanConfiguration.SpecialOriginModeType = oBackup.ScanConfiguration.SpecialOriginModeType
                        '</Added 2012/03/19 for CI>

                        target.ScanConfiguration.Resolution = oBackup.ScanConfiguration.Resolution.Copy
                        ' Resolution is kept except for its Dpi value.
                        target.ScanConfiguration.Resolution.Dpi = Nothing

                        target.ScanConfiguration.FileFormat = oBackup.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = oBackup.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = oBackup.ScanConfiguration.OutputPageMode
                        target.ScanConfiguration.OriginalErase = oBackup.ScanConfiguration.OriginalErase.Copy

                        target.ScanConfiguration.Bind = oBackup.ScanConfiguration.Bind.Copy
                        ' The same rule applies to binding: when AutoInfo is "true", direction,
                        ' enable and value are removed.
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If

                        target.ScanConfiguration.BookCopy = oBackup.ScanConfiguration.BookCopy.Copy

                    End If

                    ' PrintConfiguration is copied and then blanked completely, so only
                    ' TextPrintInfo, restored next, survives in it.
                    target.PrintConfiguration = oBackup.PrintConfiguration.Copy
                    clearSubObject(target.PrintConfiguration)

                    target.PrintConfiguration.TextPrintInfo = oBackup.PrintConfiguration.TextPrintInfo.Copy
                    ' TextPrintInfo is blanked, then its four stamps are restored; Numbering is
                    ' set to Nothing afterwards in every case.
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)

                    target.PrintConfiguration.TextPrintInfo.Stamp = oBackup.PrintConfiguration.TextPrintInfo.Stamp.Copy
                    target.PrintConfiguration.TextPrintInfo.DateStamp = oBackup.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.PageStamp = oBackup.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = oBackup.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                    '値として、クリアするか
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse DirectCast(target.PrintConfiguration.TextPrintInfo.Stamp.Enable, String).Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                        target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                    End If
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse DirectCast(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable, String).Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                        target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                    End If

                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse DirectCast(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable, String).Equals("false") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                        target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                    End If
                    ' HeaderFooterStamp uses "Off" rather than "false" as its disabled value; any
                    ' other non-empty value keeps the stamp as copied.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse DirectCast(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable, String).Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If

                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else

                    ' With scan setting off, the job, print and scan configurations are removed
                    ' entirely.
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing

                End If

                ' SendGroup follows the rule used by UpdateGroup: "Send" for Major 3 and above;
                ' below that, "Fax" for fax destinations and references that resolve to fax
                ' numbers, otherwise "Scan".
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
        ''' Sets every public property that has both a getter and a setter to Nothing through
        ''' reflection, so value-type properties receive their default, such as 0 or False. target
        ''' must not be Nothing, since GetType is called on it; an object whose direct base type is
        ''' named CollectionBase is left as it is.
        ''' </summary>
        Private Shared Sub clearSubObject(ByVal target As Object)
            Dim oType As Type = target.GetType
            Dim oPropertyInfoList As PropertyInfo() = oType.GetProperties()

            'CollectionBaseの場合は処理をしない
            If DirectCast(oType.BaseType.Name, String).Equals("CollectionBase") Then
                Return
            End If

            For Each oPropertyInfo As PropertyInfo In oPropertyInfoList
                ' Read-only properties keep their values.
                If oPropertyInfo.CanRead AndAlso oPropertyInfo.CanWrite Then
                    oPropertyInfo.SetValue(target, Nothing, Nothing)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Walks the public read-write properties of target and, recursively, of its nested
        ''' reference-type objects, rewriting String values equal to "true" or "false" in any letter
        ''' case into lowercase, e.g. "TRUE" becomes "true". Other strings and value-type properties
        ''' are not changed, and objects whose direct base type is named CollectionBase are skipped.
        ''' </summary>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            Dim oData As Object
            Dim oType As Type = target.GetType
            Dim oPropertyInfoList As PropertyInfo() = oType.GetProperties()
            Dim boolValue As String

            If DirectCast(oType.BaseType.Name, String).Equals("CollectionBase") Then
                Return
            End If

            Try
                For Each oPropertyInfo As PropertyInfo In oPropertyInfoList

                    If oPropertyInfo.CanRead AndAlso oPropertyInfo.CanWrite Then

                        ' Properties are detected as strings by the type name "String"; ToLower
                        ' makes the comparison case-insensitive, and the lowercase form is written
                        ' back.
                        If DirectCast(oPropertyInfo.PropertyType.Name, String).Equals("String") Then
                            'Stringの場合は値を見てBooleanかどうかを判断する
                            oData = Convert.ToString(oPropertyInfo.GetValue(target, Nothing))
                            If oData IsNot Nothing Then
                                boolValue = Convert.ToString(oData)
                                If boolValue.ToLower.Equals("false") Then
                                    boolValue = "false"
                                    oPropertyInfo.SetValue(target, boolValue, Nothing)
                                ElseIf boolValue.ToLower.Equals("true") Then
                                    boolValue = "true"
                                    oPropertyInfo.SetValue(target, boolValue, Nothing)
                                End If
                            End If
                        ElseIf Not oPropertyInfo.PropertyType.IsValueType Then
                            'ValueTypeではなくStringでもない場合はオブジェクトと判断する
                            oData = oPropertyInfo.GetValue(target, Nothing)

                            updateBooleanData(oData)

                        End If

                    End If

                Next

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Returns True only for SendMode Fax, Ifax, SipFax or IPAddressFax; a Nothing target,
        ''' SendConfiguration, AddressInfo or SendMode gives False instead of throwing. Case labels
        ''' compare exactly, so "fax" returns False, and Abbr and GroupAbbr references also return
        ''' False here.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV613.Device.Address.CAbbr) As Boolean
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
        ''' Extends the CAbbr test to references: an Abbr key counts as fax when its AbbrNo is in
        ''' faxAbbrList, and a GroupAbbr key when its GroupAbbrNo is in faxGroupList. The lists are
        ''' read only for these two modes, and the null checks match the CAbbr overload.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV613.Device.Address.CProgramKey, _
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
                    ' The number is normalized through Int32 before the lookup, e.g. "007" becomes
                    ' "7", so the lists must hold numbers in that form; a non-numeric value throws
                    ' to the caller.
                    If faxAbbrList.Contains(System.Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
                Case "GroupAbbr"
                    If faxGroupList.Contains(System.Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Acts only for versions below 4.1, that is Major under 4 or Major 4 with Minor 0. For
        ''' example, version 3.5 with simple authentication None, a non-server auth type, tracking
        ''' without authentication and IsPublicUser True ends with IsPublicUser False; version 4.1
        ''' returns at once.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV613.Device.CAuthentication, _
                                    ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
            If oapVersion.Major > 4 Then
                Return
            End If

            If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
                Return
            End If

            ' All three conditions must hold before public user is switched off; any other
            ' combination leaves the settings unchanged.
            If targetAuth.AuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.None Then
                If targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                    If targetAuth.AuthSetting.IsTrackWithAuthentication = False Then
                        If targetAuth.AuthSetting.AuthMode.IsPublicUser = True Then
                            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Decides whether sourceAuth's device authentication can be kept, given targetAuth's
        ''' method and card type, the card types enabled in oCanCard and the version. A rejection
        ''' replaces the rejected card or biometric settings with new objects and, except in the
        ''' first branch, sets sourceAuth.DeviceAuthMethod to "None". targetAuth and oCanCard are
        ''' only read.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV613.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                    ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)

            ' With no device authentication on the target, both settings of the source are
            ' replaced with new objects but the source's method text is left as it is.
            If targetAuth.DeviceAuthMethod.Equals("None") = True Then
                sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                Return
            End If

            ' The methods must match exactly; any difference turns device authentication off on
            ' the source.
            If targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) = False Then
                sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                sourceAuth.BiometricAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                sourceAuth.DeviceAuthMethod = "None"
                Return
            End If

            ' For biometric authentication the card settings are always replaced; an Au102 device,
            ' read from targetAuth, is kept only when Major is 4.
            If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                    If oapVersion.Major <> 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.BiometricAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                        Return
                    End If
                End If

            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                ' For card authentication the biometric settings are always replaced, and the
                ' version must be at least 3.1: Major below 3 is rejected here and 3.0 just below.
                sourceAuth.BiometricAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                If oapVersion.Major < 3 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                    Return
                ElseIf oapVersion.Major = 3 AndAlso oapVersion.Minor = 0 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                    Return
                End If

                ' The source's card type is then checked against some of: the version supporting
                ' it, its Enable flag in oCanCard and compatibility with the target's card type.
                ' Failing any of these checks rejects the source.
                Select Case sourceAuth.AuthDataType
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        If oCanCard.EnableMifare = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        ' Hid and HidIClass refer to the same enum members as HID and HIDiCLASS,
                        ' because Visual Basic identifiers ignore case; a Mifare source cannot be
                        ' kept for a target in the HID family.
                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                    ' Felica follows the same two checks as Mifare: its own Enable flag, and a
                    ' target type outside the HID family.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        If oCanCard.EnableFelica = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                        ' And binds tighter than OrElse, so this reads (3 and Minor 2) or (3 and
                        ' Minor 25); for example, 3.2 and 3.25 are rejected while 3.3 passes.
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor = 2 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableHid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        ' For HID the rule is reversed: the target must itself be Hid or
                        ' HidIClass, otherwise the source is rejected.
                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) = False AndAlso targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        ' Minor 25 is listed apart from Minor below 4, so 3.3 and 3.25 are
                        ' rejected while 3.4 and any 4.x version pass the version check.
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableFcfCampus = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                    ' FcfGeneral uses the same version and target checks as FcfCampus, with its
                    ' own Enable flag.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableFcfGeneral = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' Ssfc uses the same version and target checks as FcfCampus, with its own
                    ' Enable flag.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableSsfc = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' MifarePID uses the same version and target checks as FcfCampus, with its own
                    ' Enable flag.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePID
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableMifarePid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' LegicPID uses the same version and target checks as FcfCampus, with its own
                    ' Enable flag.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPID
                        If oapVersion.Major = 3 AndAlso oapVersion.Minor < 4 OrElse oapVersion.Major = 3 AndAlso oapVersion.Minor = 25 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableLegicPid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If

                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' HIDiCLASS needs Major 4 or higher, its Enable flag and, like HID, a target
                    ' type in the HID family.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiCLASS
                        If oapVersion.Major < 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableHidiClass = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) = False AndAlso targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' Multiple needs Major 4 or higher, its Enable flag and a target type of
                    ' Multiple.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        If oapVersion.Major < 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableMultiple = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) = False AndAlso targetAuth.AuthDataType.Equals(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' Android needs Major 6 or higher and its Enable flag; the target's card type
                    ' is not checked.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                        If oapVersion.Major < 6 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                        If oCanCard.EnableAndroid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    ' A source card type of None matches no check, so the card settings are left
                    ' as they are.
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    Case DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                End Select
            End If
        End Sub

    End Class
End Namespace
