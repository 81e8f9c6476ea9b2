' Adjusts address-book entries, group entries, program keys and authentication settings in place
' so they fit a target protocol version, given as an ExVersion whose Major and Minor decide what
' survives. UpdateAbbr and UpdateProgramKey share one pattern: they snapshot the object with Copy,
' blank every per-mode field, and restore from the snapshot only what belongs to the entry's
' SendMode. IsFaxAddress decides fax routing. For program keys it checks lists of fax entry
' numbers and fax group numbers that the caller must build beforehand, in the normalized form that
' UpdateGroup also uses. Two private reflection helpers clear or normalize the properties of
' nested setting objects. The two authentication methods downgrade card or biometric settings to
' "None" when the version or the enabled card types cannot support them.
Imports System.Collections.Specialized
Imports System.Reflection
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace Utility
    ''' <summary>
    ''' Holds no state, since every member is Shared; callers pass in the objects to change,
    ''' together with the version and any lookup lists, and the changes are made on those objects.
    ''' </summary>
    Public Class CVersionConvertUtility
        ''' <summary>
        ''' Abbr更新処理
        ''' </summary>
        ''' <param name="target">更新対象の住所情報</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAbbr(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr, ByVal oapVersion As ExVersion)
            ' Any exception raised inside is caught and ends the method, for example from calling
            ' Copy on a snapshot sub-setting that is Nothing; target then keeps whatever clearing
            ' and restoring had already happened.
            Try
                ' The snapshot is taken before anything is cleared, so every restore below reads
                ' the original values; reading from target itself would return the Nothing just
                ' written.
                Dim cachedTarget As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr = target.Copy
                '送信タイプの設定をクリア
                target.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' Together with the line above, these blank all ten per-mode address fields.
                ' SendMode itself is not cleared, so the Select below can still read which one to
                ' keep.
                target.SendConfiguration.AddressInfo.BoxMode = Nothing
                target.SendConfiguration.AddressInfo.EmailMode = Nothing
                target.SendConfiguration.AddressInfo.FaxMode = Nothing
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SmbMode = Nothing

                target.EnableCommunicationSetting = cachedTarget.EnableCommunicationSetting
                ' All four fax sub-modes start empty; only the fax-type branches below put back
                ' the sub-modes their mode uses, through Copy.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                '初期値による上書き
                target.SendConfiguration.NotificationMode = Nothing
                ' NotificationMode and EmailInfo are dropped for address entries of any mode;
                ' unlike UpdateProgramKey, nothing here restores them.
                target.SendConfiguration.EmailInfo = Nothing

                '送信タイプ、設定情報を復元
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    ' Example: SendMode "Smb" restores only SmbMode, and the fax sub-modes stay
                    ' Nothing. A SendMode that matches no case, like "None", leaves every per-mode
                    ' field cleared.
                    Case "Email"
                        'Email設定
                        target.SendConfiguration.AddressInfo.EmailMode = cachedTarget.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        'Smb設定
                        target.SendConfiguration.AddressInfo.SmbMode = cachedTarget.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        'Box設定
                        target.SendConfiguration.AddressInfo.BoxMode = cachedTarget.SendConfiguration.AddressInfo.BoxMode
                    ' An Ifax entry gets back its address-level Ifax data plus the fax-level Ifax
                    ' and common sub-modes. FaxSendMode stays cleared here, whereas the
                    ' program-key version restores it.
                    Case "Ifax"
                        'Ifax設定
                        target.SendConfiguration.AddressInfo.IfaxMode = cachedTarget.SendConfiguration.AddressInfo.IfaxMode
                        ' Copy is called on the snapshot's sub-objects, so a snapshot whose
                        ' sub-mode is Nothing throws here, and the Catch ends the method with the
                        ' rest unrestored.
                        target.FaxConfiguration.IfaxMode = cachedTarget.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                    ' Fax restores FaxCommonMode and FaxSendMode but not NetworkFaxMode, which
                    ' only the SipFax and IPAddressFax cases below put back.
                    Case "Fax"
                        'Fax設定
                        target.SendConfiguration.AddressInfo.FaxMode = cachedTarget.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                    Case "Ftp"
                        'Ftp設定
                        target.SendConfiguration.AddressInfo.FtpServerMode = cachedTarget.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        'SipFax設定
                        target.SendConfiguration.AddressInfo.SipFaxMode = cachedTarget.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = cachedTarget.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                    Case "IPAddressFax"
                        'IPAddressFax設定
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = cachedTarget.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = cachedTarget.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                    ' Abbr and GroupAbbr entries refer to other entries by number, so only that
                    ' number is put back and no fax sub-settings are restored.
                    Case "Abbr"
                        'Abbr設定
                        target.SendConfiguration.AddressInfo.AbbrNo = cachedTarget.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        '宛先GroupAbbr設定
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = cachedTarget.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                End Select

                '宛先追加項目クリア
                target.EnableCommunicationSetting = Nothing
                ' TargetAddressType and SendGroup are removed from address entries of every mode
                ' once the mode data has been restored.
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing
                ' For non-fax modes FaxCommonMode is Nothing at this point, and these null checks
                ' keep the step from throwing; for fax modes the restored copy loses InOutSide and
                ' NumberOfOriginal.
                If target.FaxConfiguration IsNot Nothing Then
                    If target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                        target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                    End If
                End If

            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' GroupAbbr更新処理
        ''' </summary>
        ''' <param name="targetList">更新対象の住所情報</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateGroup(ByVal targetList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection, ByVal referAbbrList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection, ByVal oapVersion As ExVersion)
            ' For Major 3 and above every group is tagged "Send". Below 3, a group becomes "Fax"
            ' if at least one member is a fax entry, and "Scan" otherwise, and referAbbrList is
            ' read only in that branch. There is no Try here, so a non-numeric AbbrNo lets
            ' Convert.ToInt32 raise to the caller.
            If oapVersion.Major >= 3 Then
                '3.0以降
                For Each targetGroup As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr In targetList
                    '送信タイプをSendとする
                    targetGroup.SendGroup = "Send"
                Next
            Else
                'FCM以外の場合
                'グループのAbbr番号がFaxならFAX
                Dim faxAbbrList As New StringCollection

                ' Builds the fax entry numbers in canonical form: Convert.ToInt32 followed by
                ' ToString turns "007" into "7", so padding in the reference list does not affect
                ' matching.
                For Each referAddress As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr In referAbbrList
                    ' Uses the address-entry overload of IsFaxAddress, so only direct fax modes
                    ' count; an entry that itself points at another entry by Abbr or GroupAbbr is
                    ' not treated as fax.
                    If IsFaxAddress(referAddress) Then
                        faxAbbrList.Add(Convert.ToInt32(referAddress.AbbrNo).ToString)
                    End If
                Next

                For Each targetGroup As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr In targetList
                    Dim isFaxGroup As Boolean = False
                    ' Group members are compared as stored, without the same normalization. A
                    ' member "7" matches the fax entry written "007", but a member "007" does not
                    ' match it.
                    For Each targetAbbrNo As String In targetGroup.AbbrNoList
                        If faxAbbrList.Contains(targetAbbrNo) Then
                            isFaxGroup = True
                            ' One fax member is enough to make the group a fax group, so the
                            ' search stops at the first match.
                            Exit For
                        End If
                    Next
                    If isFaxGroup Then
                        ' A fax group is also given Model "Monochrome"; scan groups keep whatever
                        ' Model they had.
                        targetGroup.SendGroup = "Fax"
                        targetGroup.Model = "Monochrome"

                    Else
                        targetGroup.SendGroup = "Scan"
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' プログラムキー更新処理
        ''' </summary>
        ''' <param name="target">更新対象の住所情報</param>
        ''' <remarks>oapVersionは更新対象のオブジェクトのバージョンのため、多くは未使用</remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateProgramKey(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey, ByVal faxAbbrList As StringCollection, _
                                   ByVal faxGroupList As StringCollection, ByVal oapVersion As ExVersion, ByVal bSameDeviceSameOption As Boolean)
            ' Same clear-then-restore pattern as UpdateAbbr, extended with the fax lookup lists,
            ' job, scan and print settings, and the send group. faxAbbrList and faxGroupList must
            ' hold numbers in the Convert.ToInt32 then ToString form that IsFaxAddress compares
            ' against. Any exception is caught and skips every remaining step, leaving a partly
            ' rebuilt key.
            Try
                ' All restores below read this snapshot, because target's own fields are blanked
                ' first.
                Dim cachedTarget As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey = target.Copy
                '送信タイプの設定をクリア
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

                ' Boolean.ToString gives "True" or "False", so lowercasing stores "true" or
                ' "false" in the string settings; the method later reads
                ' IsEnableCommunicationSetting and IsEnableScanSetting back as booleans.
                target.EnableCommunicationSetting = cachedTarget.IsEnableCommunicationSetting.ToString.ToLower()
                target.EnableScanSetting = cachedTarget.IsEnableScanSetting.ToString.ToLower()
                ' The fax sub-modes start empty, and the branches below fill them according to the
                ' send mode.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                '初期値による上書き
                target.SendConfiguration.NotificationMode = Nothing
                ' Notification and e-mail info are cleared here and restored further down only
                ' when communication settings end up enabled.
                target.SendConfiguration.EmailInfo = Nothing

                '送信タイプ、設定情報を復元
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        'Email設定
                        target.SendConfiguration.AddressInfo.EmailMode = cachedTarget.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        'Smb設定
                        target.SendConfiguration.AddressInfo.SmbMode = cachedTarget.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        'Box設定
                        target.SendConfiguration.AddressInfo.BoxMode = cachedTarget.SendConfiguration.AddressInfo.BoxMode
                    ' Unlike in UpdateAbbr, Ifax, SipFax and IPAddressFax keys also get
                    ' FaxSendMode back.
                    Case "Ifax"
                        'Ifax設定
                        target.SendConfiguration.AddressInfo.IfaxMode = cachedTarget.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = cachedTarget.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                    Case "Fax"
                        'Fax設定
                        target.SendConfiguration.AddressInfo.FaxMode = cachedTarget.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                        ' For plain Fax, FaxSendMode is kept only when communication settings are
                        ' on. Example: a cached flag of false gives a key with FaxCommonMode but
                        ' no FaxSendMode. The FaxCapability check further down may still switch
                        ' the flag on, but it does not bring FaxSendMode back.
                        If target.IsEnableCommunicationSetting = True Then
                            target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                        End If

                    Case "Ftp"
                        'Ftp設定
                        target.SendConfiguration.AddressInfo.FtpServerMode = cachedTarget.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        'SipFax設定
                        target.SendConfiguration.AddressInfo.SipFaxMode = cachedTarget.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = cachedTarget.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                    Case "IPAddressFax"
                        'IPAddressFax設定
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = cachedTarget.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = cachedTarget.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                    Case "Abbr"
                        '宛先Abbr設定
                        target.SendConfiguration.AddressInfo.AbbrNo = cachedTarget.SendConfiguration.AddressInfo.AbbrNo
                        ' IsFaxAddress runs after AbbrNo has been restored on the line above; run
                        ' earlier, it would convert the cleared value instead of the key's number.
                        ' If the referenced entry is in faxAbbrList, the common and send fax modes
                        ' return.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                        End If

                    Case "GroupAbbr"
                        '宛先GroupAbbr設定
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = cachedTarget.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' Same as the Abbr case, except that the restored GroupAbbrNo is looked up
                        ' in faxGroupList.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = cachedTarget.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = cachedTarget.FaxConfiguration.FaxSendMode.Copy
                        End If


                    ' "None" restores nothing, so the key keeps only its cleared address data.
                    Case "None"
                End Select

                'Faxサブ設定があったら、強制的にconfig設定をオン
                If "true".Equals(cachedTarget.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    ' Example: if the snapshot's FaxCommonMode.FaxCapability is exactly "true",
                    ' communication settings are turned on even when the cached flag was false;
                    ' any other value, including "True", leaves the flag as set earlier. The test
                    ' reads the snapshot, so it applies even when the mode's branch did not
                    ' restore FaxCommonMode.
                    target.IsEnableCommunicationSetting = True
                End If
                ' With communication on, NotificationMode and EmailInfo come back from the
                ' snapshot; otherwise they stay Nothing from the clearing step.
                If target.IsEnableCommunicationSetting Then
                    target.SendConfiguration.NotificationMode = cachedTarget.SendConfiguration.NotificationMode.Copy()
                    target.SendConfiguration.EmailInfo = cachedTarget.SendConfiguration.EmailInfo.Copy
                End If

                '宛先追加項目クリア
                If target.FaxConfiguration IsNot Nothing Then
                    ' Whichever branch restored FaxCommonMode, the restored copy loses InOutSide
                    ' and NumberOfOriginal here, as in UpdateAbbr.
                    If target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                        target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                    End If
                End If

                ' When bSameDeviceSameOption is False, scan settings are forced off. That sends
                ' control to the Else branch below, which drops the job, print and scan
                ' configurations.
                If Not bSameDeviceSameOption Then
                    '同一機種かつ同一Option内でない場合、読取設定をOFFにする。
                    target.IsEnableScanSetting = False
                End If

                ' Starts from a full copy of the job settings and trims each sub-object to a
                ' whitelist: clearSubObject nulls every writable property, and the lines after it
                ' write back only the chosen fields from the snapshot.
                If target.IsEnableScanSetting Then
                    target.JobCommonConfiguration = cachedTarget.JobCommonConfiguration.Copy

                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    ' ProofPrint is nulled again after clearSubObject; JobName is the only JobInfo
                    ' field kept.
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    target.JobCommonConfiguration.JobInfo.JobName = cachedTarget.JobCommonConfiguration.JobInfo.JobName

                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    ' ColorInfo keeps only AutoInfo and Mode, and ImageAdjust keeps only exposure,
                    ' background density, brightness and monochrome density.
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = cachedTarget.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = cachedTarget.JobCommonConfiguration.ColorInfo.Mode
                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = cachedTarget.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = cachedTarget.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = cachedTarget.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = cachedTarget.JobCommonConfiguration.ImageAdjust.MonochromeDensity
                    ' Non-fax keys keep this full scan copy; fax keys have it trimmed in the block
                    ' below.
                    target.ScanConfiguration = cachedTarget.ScanConfiguration.Copy

                    ' For fax keys ScanConfiguration is rebuilt from a whitelist. Fields not
                    ' written back in this block, such as NegPosReverse and Mirror, end up
                    ' Nothing.
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing
                        target.ScanConfiguration.DuplexMode = cachedTarget.ScanConfiguration.DuplexMode
                        target.ScanConfiguration.CoverAndDuplex = cachedTarget.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = cachedTarget.ScanConfiguration.DividedReading
                        target.ScanConfiguration.Thick = cachedTarget.ScanConfiguration.Thick
                        'V3.3互換:thickパラメータがNULLの場合は付与しない
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If
                        ' Same fallback as Thick: Nothing or "" becomes "false", and any other
                        ' text, for example "true", is kept as it is.
                        target.ScanConfiguration.NoImageAreaErase = cachedTarget.ScanConfiguration.NoImageAreaErase
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If


                        target.ScanConfiguration.DoneStamp = cachedTarget.ScanConfiguration.DoneStamp
                        ' These sub-objects come back through Copy; OriginalSize is then pruned
                        ' according to its AutoInfo flag just below.
                        target.ScanConfiguration.OriginalOrientation = cachedTarget.ScanConfiguration.OriginalOrientation.Copy
                        target.ScanConfiguration.OriginalImage = cachedTarget.ScanConfiguration.OriginalImage.Copy()
                        target.ScanConfiguration.OriginalSize = cachedTarget.ScanConfiguration.OriginalSize.Copy()
                        ' With AutoInfo "true" the size is detected, so the explicit dimension,
                        ' size code and feed direction are dropped. A missing AutoInfo counts as
                        ' not automatic.
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If

                        target.ScanConfiguration.SpecialOriginModeType = cachedTarget.ScanConfiguration.SpecialOriginModeType

                        ' For fax keys, Resolution keeps its other fields but loses Dpi.
                        target.ScanConfiguration.Resolution = cachedTarget.ScanConfiguration.Resolution.Copy
                        target.ScanConfiguration.Resolution.Dpi = Nothing
                        target.ScanConfiguration.FileFormat = cachedTarget.ScanConfiguration.FileFormat
                        target.ScanConfiguration.PdfMergeType = cachedTarget.ScanConfiguration.PdfMergeType
                        target.ScanConfiguration.OutputPageMode = cachedTarget.ScanConfiguration.OutputPageMode
                        target.ScanConfiguration.OriginalErase = cachedTarget.ScanConfiguration.OriginalErase.Copy

                        ' Bind is restored and then pruned by its AutoInfo flag, the same way as
                        ' OriginalSize.
                        target.ScanConfiguration.Bind = cachedTarget.ScanConfiguration.Bind.Copy

                        ' Same rule as OriginalSize: automatic binding drops direction, enable and
                        ' value. A missing AutoInfo counts as not automatic.
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If

                        ' BookCopy is the last fax scan field restored; anything not listed in
                        ' this block stays cleared.
                        target.scanconfiguration.BookCopy = cachedTarget.ScanConfiguration.BookCopy.Copy

                    End If

                    ' PrintConfiguration is copied and cleared at once, so of the whole print
                    ' block only TextPrintInfo comes back, and within it only the four stamp
                    ' objects.
                    target.PrintConfiguration = cachedTarget.PrintConfiguration.Copy
                    clearSubObject(target.PrintConfiguration)
                    target.PrintConfiguration.TextPrintInfo = cachedTarget.PrintConfiguration.TextPrintInfo.Copy
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    target.PrintConfiguration.TextPrintInfo.Stamp = cachedTarget.PrintConfiguration.TextPrintInfo.Stamp.Copy
                    target.PrintConfiguration.TextPrintInfo.DateStamp = cachedTarget.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.PageStamp = cachedTarget.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = cachedTarget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy
                    ' A stamp that is off, empty or missing is cleared completely and its Enable set
                    ' back to "false", so no options from a disabled stamp are carried over.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) _
                            OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                        ' Example: a Stamp.Enable of "false", "" or Nothing leads here, and the
                        ' stamp loses every option and is marked "false" again. String.Equals is
                        ' case-sensitive, so an Enable of "False" keeps the stamp as copied.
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
                    ' HeaderFooterStamp uses "Off" as its off value rather than "false", both in
                    ' the test and when writing it back; an Enable of "false" here does not count
                    ' as off.
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) _
                            OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    ' Numbering is removed from every key that keeps its scan settings.
                    target.printconfiguration.TextPrintInfo.Numbering = Nothing

                Else
                    '選択されたOptionに通信設定（ファクス設定は除く）もスキャン設定もない場合
                    '初期値による上書き
                    target.JobCommonConfiguration = Nothing
                    ' The three configuration objects become Nothing rather than empty objects.
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing
                End If


                ' Example: at Major 3 or later every key gets "Send". At Major 2, a key whose Abbr
                ' number is in faxAbbrList gets "Fax" and any other key gets "Scan"; IsFaxAddress
                ' sees the restored AbbrNo and GroupAbbrNo here.
                If oapVersion.Major >= 3 Then
                    '3.0以降
                    '送信グループを決める
                    target.SendConfiguration.SendGroup = "Send"

                Else
                    'FCM以外の場合
                    '送信グループを決める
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
        '''サブオブジェクトをクリアする 
        ''' </summary>
        ''' <param name="target"></param>
        ''' <remarks></remarks>
        Private Shared Sub clearSubObject(ByVal target As Object)
            ' Uses reflection to set every public property that has both a getter and a setter to
            ' Nothing, which leaves reference properties Nothing and value-type properties at
            ' their default. Callers then write back the fields they want to keep, so this serves
            ' as the clearing half of a whitelist. target must not be Nothing, because GetType is
            ' called on it first.
            Dim propertyInfos As System.Reflection.PropertyInfo()
            'オブジェクトを取り出し
            Dim typ As Type = target.GetType()
            'プロパティ一覧を取得
            propertyInfos = typ.GetProperties()

            'System.Collections.CollectionBaseならスキップ
            If typ.BaseType.Name.Equals("CollectionBase") Then
                ' Only the direct base type is checked, and only by its name, so a type that
                ' derives from CollectionBase through another class is still cleared.
                Return
            End If

            For Each info As PropertyInfo In propertyInfos
                If info.CanRead AndAlso info.CanWrite Then
                    ' The third argument is the index list, and Nothing fits non-indexed
                    ' properties.
                    info.SetValue(target, Nothing, Nothing)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Walks an object graph by reflection and rewrites string properties equal to "true" or
        ''' "false" in any letter case to lowercase, so "TRUE" becomes "true" and other strings are
        ''' left alone. Non-string reference-type properties are visited recursively, and value-type
        ''' properties are skipped. A type whose direct base type is named CollectionBase is not
        ''' entered.
        ''' </summary>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            Dim propertyInfos As System.Reflection.PropertyInfo()
            'オブジェクトを取り出し
            Dim typ As Type = target.GetType()
            'プロパティ一覧を取得
            propertyInfos = typ.GetProperties()

            'System.Collections.CollectionBaseならスキップ
            If typ.BaseType.Name.Equals("CollectionBase") Then
                Return
            End If

            Dim tempValue As Object
            Dim str As String

            Try
                For Each info As PropertyInfo In propertyInfos
                    If info.CanRead AndAlso info.CanWrite Then
                        If info.PropertyType.Name.Equals("String") Then
                            ' Convert.ToString turns Nothing into an empty string, which matches
                            ' neither keyword, so such a property is left unchanged.
                            tempValue = Convert.ToString(info.GetValue(target, Nothing))
                            If tempValue IsNot Nothing Then
                                str = Convert.ToString(tempValue)
                                If str.ToLower.Equals("false") Then
                                    str = "false"
                                    info.SetValue(target, str, Nothing)
                                ElseIf str.ToLower.Equals("true") Then
                                    str = "true"
                                    info.SetValue(target, str, Nothing)
                                End If
                            End If
                        Else
                            If Not info.PropertyType.IsValueType Then
                                tempValue = info.GetValue(target, Nothing)
                                ' The recursion descends into nested setting objects, so one call
                                ' normalizes a whole configuration tree.
                                updateBooleanData(tempValue)

                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Returns True only for the direct fax send modes "Fax", "Ifax", "SipFax" and
        ''' "IPAddressFax". A missing object at any level down to SendMode gives False rather than
        ''' an exception. Abbr and GroupAbbr entries count as non-fax here, because this overload
        ''' has no lookup lists.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr) As Boolean
            '対象住所がFax、IfaxかをFaxVersion2Config等を総合してかんがみる
            '通常、外側の判断でFaxVersion2ConfigならFax住所Listに入ってこないようにはできる
            '範囲外の場合はFaxVersion2ConfigでもIsFaxAddressがFALSEを返す（存在してはいけない条件STEP）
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
            End Select
            Return False

        End Function

        ''' <summary>
        ''' Program-key variant: the same four modes count as fax, and an Abbr or GroupAbbr key is
        ''' fax when its number is in faxAbbrList or faxGroupList respectively, after normalizing
        ''' through Convert.ToInt32 and ToString. Example: AbbrNo "012" becomes "12" and matches a
        ''' list entry "12". The matching list must not be Nothing for those modes, and a
        ''' non-numeric number raises FormatException to the caller.
        ''' </summary>
        Public Shared Function IsFaxAddress(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey, ByVal faxAbbrList As StringCollection, ByVal faxGroupList As StringCollection) As Boolean
            '対象住所がFax、IfaxかをFaxVersion2Config等を総合してかんがみる
            '通常、外側の判断でFaxVersion2ConfigならFax住所Listに入ってこないようにはできる
            '範囲外の場合はFaxVersion2ConfigでもIsFaxAddressがFALSEを返す（存在してはいけない条件STEP）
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
            End Select

            Return False


        End Function

        ''' <summary>
        ''' Auth更新処理
        ''' </summary>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAuth(ByVal targetAuth As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAuthentication, ByVal oapVersion As ExVersion)

            ' Only versions below 4.1 are adjusted: Major above 4 returns here, and 4.1 or later
            ' returns at the next check. So 3.5 and 4.0 continue, while 4.1 and 5.0 leave
            ' targetAuth untouched.
            If oapVersion.Major > 4 Then
                Return
            End If

            If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
                Return
            End If

            ' 4.0への補正
            If targetAuth.AuthSetting.SimpleAuthenticateMode() = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then

                ' Public-user access is switched off only when the simple mode is user
                ' authentication, IsAuthTypeServer is False and IsTrackWithAuthentication is
                ' False; in all other cases the setting stays as it is.
                If Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    If (targetAuth.AuthSetting.IsTrackWithAuthentication = False) Then
                        If targetAuth.AuthSetting.AuthMode.IsPublicUser Then
                            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
                        End If
                    End If
                End If

            End If

        End Sub

        ''' <summary>
        ''' Reads targetAuth and oCanCard and changes only sourceAuth. When the method or card type
        ''' cannot be kept for the given version, sourceAuth.DeviceAuthMethod becomes "None", and
        ''' the settings it no longer uses are replaced by new empty objects.
        ''' targetAuth.DeviceAuthMethod must not be Nothing, since Equals is called on it unchecked.
        ''' Only the first matching branch of the If chain runs.
        ''' </summary>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As ExVersion)
            '取得時用不具合補正処理
            '追加による機能落ちがあった場合の処理。
            ' 3.0以降4.1以下で発生の不整合設定(機能無効なのにDeviceAuthMethodが有効になっている)を補正
            '  ・Biometric指定で機能が無効
            '  ・Card指定で機能が無効
            '4.1対象
            '  ・Card指定(機能有効)でCard種別がこちらで無効認証となっている
            'V4.1以降はBiometric指定なのにBiometricの機種がAU－102の場合に認証方式をデフォールトに戻して返す方向となる
            If targetAuth.DeviceAuthMethod.Equals("None") Then
                ' When the target has no device method, both sub-settings on sourceAuth are reset,
                ' but sourceAuth.DeviceAuthMethod keeps its value.
                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
            ElseIf Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                ' A method that differs between target and source is set to "None" with both
                ' sub-settings reset, for example a target "CardAuth" against a source
                ' "BiometricAuth".
                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                sourceAuth.DeviceAuthMethod = "None"
            ElseIf targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                ' With biometric authentication the biometric setting is kept and the card setting
                ' is discarded.
                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                    ' For the device type tested above, biometric authentication is kept only when
                    ' Major is exactly 4. At 3.x or 5.x the method becomes "None" and the
                    ' biometric setting is reset.
                    If Not oapVersion.Major = 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.BiometricAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                    End If
                End If
            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                ' With card authentication the card setting is kept and the biometric setting is
                ' discarded.
                sourceAuth.BiometricAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                ' Card authentication is not kept below 3.1: Major below 3, or exactly 3.0, goes
                ' to "None", while 3.2 or 4.0 goes on to the per-type checks.
                If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                Else
                    ' The case is chosen by the source's card data type. It then checks, in order,
                    ' a version gate, the matching oCanCard enable flag and the target's card data
                    ' type. Exit Sub keeps the source unchanged, and falling out of the Select has
                    ' the same effect.
                    Select Case sourceAuth.AuthDataType
                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If Not oCanCard.EnableMifare Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                ' With the flag on, a source of this type is still downgraded when
                                ' the target's type is one of the two listed in the check; any
                                ' other target type lets it stay.
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            If Not oCanCard.EnableFelica Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            ' Example: 3.2 and 3.25 (Minor 2 and Minor 25) cannot keep this type,
                            ' while 3.3 or 4.0 go on to the flag check.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableHid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                ' The opposite of the other types: here a target type from the
                                ' listed pair keeps the source through Exit Sub, and any other
                                ' target type downgrades it.
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    Exit Sub
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            ' Minor below 4 covers 3.1 to 3.3, since 3.0 was handled above. Minor
                            ' 25 is listed separately because 25 is not below 4. For example, 3.3
                            ' is downgraded, 3.4 goes on to the flag check, and Major 4 or later
                            ' always passes this gate.
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableFcfCampus Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        ' Same version gate and target-type rule as the case above, tested against
                        ' this type's own enable flag.
                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableFcfGeneral Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        ' Same gate, flag test and target-type rule as the two cases above.
                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableSsfc Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        ' Same gate, flag test and target-type rule as the cases above.
                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableMifarePid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                 targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        ' Same gate, flag test and target-type rule as the cases above.
                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableLegicPid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            ' This type and Multiple below both need Major 4 or later, so 3.4 is
                            ' downgraded here.
                            If oapVersion.Major < 4 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableHidiClass Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                ' As in the earlier reverse case, a target type from the listed
                                ' pair keeps the source unchanged.
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                                        targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                                    Exit Sub
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            If oapVersion.Major < 4 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableMultiple Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                ' The source is kept only when the target's type is also Multiple;
                                ' any other target type downgrades it.
                                If targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse _
                                        targetAuth.AuthDataType.Equals(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                                    Exit Sub
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If
                        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            '3.0,3.2,3.2.5ではありえないはず
                            If oapVersion.Major < 6 Then
                                ' Example: Major 5 is downgraded. Major 6 or later with the enable
                                ' flag on keeps the source without checking the target's card
                                ' type.
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            ElseIf Not oCanCard.EnableAndroid Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                ' TypeFcfAndroidはBioじゃ出ないから、ここでカードタイプチェックはいらない
                                Exit Sub
                            End If
                        ' Card types with no case of their own leave sourceAuth as it was after
                        ' the biometric setting was reset above.
                        Case Else
                            '他のものはType１については機能落ちはなし
                            'それ以外については不具合発生機能でないため処理対象としない
                    End Select
                End If
            End If

        End Sub
    End Class
End Namespace
