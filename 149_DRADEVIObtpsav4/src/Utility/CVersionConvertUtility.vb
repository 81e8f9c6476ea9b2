' Adjusts address entries, group entries, program keys and authentication settings in place so
' that they fit the OAP version given with each call. The entry and program-key routines take a
' snapshot with Copy, null out every destination-specific and fax holder, and then restore from
' the snapshot only what matches the entry's SendMode. Both use the IsFaxAddress overloads to
' decide what counts as a fax destination. Program keys are also trimmed through the reflection
' helper clearSubObject, and their fax test compares against lists of numbers in the same
' Convert.ToInt32(...).ToString form that UpdateGroup builds from CAbbr entries. The
' authentication routines compare major and minor version numbers and card-support flags, and
' reset settings that do not qualify.
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace Utility
    ''' <summary>
    ''' Holds no state: every member is Shared and reads or changes only the objects passed to it.
    ''' </summary>
    Public Class CVersionConvertUtility

        ''' <summary>
        ''' メンバの設定
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="oapVersion"></param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAbbr(ByVal target As DataObjectV53.Device.Address.CAbbr, ByVal oapVersion As ExVersion)
            ' Exceptions are passed on to the caller. A Nothing sub-object stops the update
            ' part-way and may leave target partly cleared.
            Try
                Dim temp As DataObjectV53.Device.Address.CAbbr
                ' temp is the only record of the original values once the clearing starts, so the
                ' snapshot must stay the first step. Every restore in the Select reads from temp,
                ' which works only while temp does not share its SendConfiguration or
                ' FaxConfiguration with target. If they were shared, the clearing lines would wipe
                ' the values about to be restored.
                temp = target.Copy

                'OAP version up
                target.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' Together with AbbrNo, every per-mode holder is emptied, so that at most one
                ' holder, the one named by SendMode, exists again after the Select.
                target.SendConfiguration.AddressInfo.BoxMode = Nothing
                target.SendConfiguration.AddressInfo.EmailMode = Nothing
                target.SendConfiguration.AddressInfo.FaxMode = Nothing
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SmbMode = Nothing
                ' The value put back here does not last: it is set to Nothing again after the
                ' Select, so an address entry always leaves this method with
                ' EnableCommunicationSetting empty.
                target.EnableCommunicationSetting = temp.EnableCommunicationSetting
                ' An address entry may have no FaxConfiguration. When it has one, all four fax
                ' holders are cleared, and only the ones a fax mode needs come back in the Select.
                If target.FaxConfiguration IsNot Nothing Then
                    target.FaxConfiguration.FaxCommonMode = Nothing
                    target.FaxConfiguration.FaxSendMode = Nothing
                    target.FaxConfiguration.IfaxMode = Nothing
                    target.FaxConfiguration.NetworkFaxMode = Nothing
                End If
                ' Notification and e-mail info are dropped for every address entry. No branch of
                ' the Select restores them.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' Only the holder named by SendMode is copied back. Example: SendMode "Fax"
                ' restores FaxMode plus FaxCommonMode and FaxSendMode, while IfaxMode and
                ' NetworkFaxMode stay Nothing. "None", or any value not listed, leaves every
                ' holder empty. The fax branches read temp.FaxConfiguration and
                ' target.FaxConfiguration without a check, so such entries need both.
                Select Case (target.SendConfiguration.AddressInfo.SendMode)
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = temp.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = temp.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = temp.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = temp.SendConfiguration.AddressInfo.IfaxMode
                        ' Ifax keeps its own fax holder and the common fax settings, but unlike
                        ' the Fax branch it does not keep FaxSendMode.
                        target.FaxConfiguration.IfaxMode = temp.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = temp.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = temp.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = temp.SendConfiguration.AddressInfo.SipFaxMode
                        ' SipFax and IPAddressFax both rely on NetworkFaxMode and FaxCommonMode,
                        ' and neither keeps FaxSendMode on an address entry.
                        target.FaxConfiguration.NetworkFaxMode = temp.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = temp.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = temp.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                    Case "Abbr"
                        target.SendConfiguration.AddressInfo.AbbrNo = temp.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = temp.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"

                End Select

                ' These three are removed from every address entry, whatever its SendMode.
                target.EnableCommunicationSetting = Nothing
                target.SendConfiguration.TargetAddressType = Nothing
                target.SendConfiguration.SendGroup = Nothing

                ' This runs after the restore, so it trims whichever FaxCommonMode was put back.
                ' InOutSide and NumberOfOriginal therefore never remain on an address entry.
                If target.FaxConfiguration IsNot Nothing Then
                    If target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                        target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                    End If
                End If
            Catch ex As Exception
                Throw
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' グループのグループ種別変換
        ''' </summary>
        ''' <param name="targetList"></param>
        ''' <param name="referAbbrList"></param>
        ''' <param name="oapVersion"></param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV53.Device.Address.CGroupAbbrCollection, ByVal referAbbrList As DataObjectV53.Device.Address.CAbbrCollection, ByVal oapVersion As ExVersion)

            'Ver.3.0以降はグループの種別変換
            If oapVersion.Major >= 3 Then

                ' From major version 3 on, for example 3.0 or 4.1, every group becomes a plain
                ' "Send" group, and referAbbrList is not consulted.
                For Each groupAbbr As DataObjectV53.Device.Address.CGroupAbbr In targetList
                    groupAbbr.SendGroup = "Send"
                Next
            Else
                'Ver.3.0より前の処理

                ' 宛先帳票情報を参照し,宛先リストのFAX宛先番号リストを作成する
                Dim faxAddressCollection As New Specialized.StringCollection
                ' Collects the normalized numbers of all fax entries in the reference list. If
                ' AbbrNo holds text such as "007", Convert.ToInt32(...).ToString stores it as "7";
                ' a Nothing number becomes "0", and text that is not an integer throws.
                For Each referAbbr As DataObjectV53.Device.Address.CAbbr In referAbbrList
                    ' 参照する宛先帳票がFAX宛先かどうか判定
                    If IsFaxAddress(referAbbr) Then
                        ' Only entries that IsFaxAddress accepts are listed, so an entry missing
                        ' any link down to SendMode is simply not counted as fax.
                        faxAddressCollection.Add(Convert.ToInt32(referAbbr.AbbrNo).ToString)
                    End If
                Next

                ' 指定する宛先リストがFAX宛先タイプかどうか判定
                Dim isFaxAddressType As Boolean = False
                ' Each group is typed on its own. The flag is reset for every group, so a fax
                ' group does not mark the group after it.
                For Each groupAbbr As DataObjectV53.Device.Address.CGroupAbbr In targetList
                    isFaxAddressType = False

                    ' Member numbers are compared as stored, without the integer normalization
                    ' applied to the fax list, so "007" in AbbrNoList would not match "7". The
                    ' first fax member found ends the scan of that group.
                    For Each abbrNo As String In groupAbbr.AbbrNoList
                        ' 宛先リストの宛先がFAX宛先の場合、FAX宛先タイプを設定して抜ける
                        If faxAddressCollection.Contains(abbrNo) Then
                            isFaxAddressType = True
                            Exit For
                        End If
                    Next

                    ' FAX宛先が含まれる場合、FAX宛先タイプにする
                    If isFaxAddressType = True Then
                        ' A group with at least one fax member becomes a "Fax" group and its Model
                        ' is set to "Monochrome".
                        groupAbbr.SendGroup = "Fax"
                        groupAbbr.Model = "Monochrome"
                    Else
                        ' Groups without a fax member, including empty groups, become "Scan"
                        ' groups, and their Model is left unchanged.
                        groupAbbr.SendGroup = "Scan"
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' プログラムキー作成
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="oapVersion"></param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV53.Device.Address.CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, ByVal faxGroupList As Specialized.StringCollection, ByVal oapVersion As ExVersion, ByVal bSameDeviceSameOption As Boolean)
            Try
                ' Uses the same snapshot-and-restore pattern as UpdateAbbr. temp keeps the
                ' original values while target is cleared, and every later restore, flag test and
                ' fax-capability check reads from temp, so the snapshot must be taken before
                ' anything else changes.
                Dim temp As DataObjectV53.Device.Address.CProgramKey
                temp = target.Copy

                'OAP version up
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
                ' The Boolean form of each flag on the snapshot is written as lower-case text:
                ' True becomes "true" and False becomes "false".
                target.EnableCommunicationSetting = temp.IsEnableCommunicationSetting.ToString.ToLower
                target.EnableScanSetting = temp.IsEnableScanSetting.ToString.ToLower

                ' Unlike UpdateAbbr, this code does not check FaxConfiguration for Nothing, so a
                ' program key must carry one.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing
                ' Notification and e-mail info are removed here. They come back only if
                ' communication settings end up enabled, further down.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                ' Restores the holder matching SendMode from temp. Compared with UpdateAbbr, Ifax,
                ' SipFax and IPAddressFax also keep FaxSendMode. Fax keeps FaxSendMode only when
                ' communication settings are enabled. Abbr and GroupAbbr keep the fax settings
                ' when the referenced entry or group is in the fax lists.
                Select Case (target.SendConfiguration.AddressInfo.SendMode)
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = temp.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = temp.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = temp.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = temp.SendConfiguration.AddressInfo.IfaxMode
                        target.FaxConfiguration.IfaxMode = temp.FaxConfiguration.IfaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = temp.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                        ' This reads target's enabled flag as it stands at this point, before the
                        ' fax-capability check below can switch it on.
                        If target.IsEnableCommunicationSetting Then
                            target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = temp.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = temp.SendConfiguration.AddressInfo.SipFaxMode
                        target.FaxConfiguration.NetworkFaxMode = temp.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = temp.SendConfiguration.AddressInfo.IPAddressFaxMode
                        target.FaxConfiguration.NetworkFaxMode = temp.FaxConfiguration.NetworkFaxMode.Copy
                        target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                    Case "Abbr"
                        ' The number must be restored before the IsFaxAddress call just below,
                        ' because that call reads it from target to look it up in faxAbbrList. In
                        ' the cleared state it would be Nothing and would be looked up as "0".
                        target.SendConfiguration.AddressInfo.AbbrNo = temp.SendConfiguration.AddressInfo.AbbrNo
                        ' Abbr宛先元がFAX宛先であれば、FAXの設定を削除しない
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "GroupAbbr"
                        ' As in the Abbr branch, GroupAbbrNo goes back first so that IsFaxAddress
                        ' can look it up in faxGroupList.
                        target.SendConfiguration.AddressInfo.GroupAbbrNo = temp.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' GroupAbbr宛先元がFAX宛先であれば、FAXの設定を削除しない
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            target.FaxConfiguration.FaxCommonMode = temp.FaxConfiguration.FaxCommonMode.Copy
                            target.FaxConfiguration.FaxSendMode = temp.FaxConfiguration.FaxSendMode.Copy
                        End If
                    Case "None"

                End Select

                ' A snapshot whose common fax settings report FaxCapability as exactly "true"
                ' switches communication settings on, even if the flag was off; other casings such
                ' as "True" do not match. A missing FaxConfiguration or FaxCommonMode simply skips
                ' this step.
                If temp.FaxConfiguration IsNot Nothing AndAlso temp.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso
                   "true".Equals(temp.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If

                ' With communication on, notification settings come back only if the snapshot had
                ' them. EmailInfo is copied without a check and so must exist on temp.
                If target.IsEnableCommunicationSetting = True Then
                    If temp.SendConfiguration.NotificationMode IsNot Nothing Then target.SendConfiguration.NotificationMode = temp.SendConfiguration.NotificationMode.Copy
                    target.SendConfiguration.EmailInfo = temp.SendConfiguration.EmailInfo.Copy
                End If

                ' Same trim as in UpdateAbbr. It is applied after every restore, so it reaches
                ' whichever FaxCommonMode survived.
                If target.FaxConfiguration IsNot Nothing Then
                    If target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                        target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                    End If
                End If

                '======================================================================
                '＜allow-modify-scan-setting＞属性の処理
                '======================================================================
                'セーブされているプリントスキャンが同一機種かつ同一オプション以外の場合
                If bSameDeviceSameOption = False Then
                    ' A saved key from a different device or option set never keeps job, scan or
                    ' print settings. Turning the flag off sends control to the Else branch, which
                    ' removes all three.
                    target.IsEnableScanSetting = False
                End If

                ' Each block below copies a section from temp, wipes every writable property of it
                ' with clearSubObject, and then puts back only the fields a program key keeps.
                ' Example: JobInfo ends with only JobName, and ColorInfo with only AutoInfo and
                ' Mode.
                If target.IsEnableScanSetting = True Then
                    target.JobCommonConfiguration = temp.JobCommonConfiguration.Copy

                    '以下の情報に関してはプログラムキーに含めないので削除する
                    clearSubObject(target.JobCommonConfiguration.JobInfo)
                    target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    ' JobName is read from temp because the target copy was just wiped. JobInfo
                    ' must exist on temp as well as on the copy.
                    target.JobCommonConfiguration.JobInfo.JobName = temp.JobCommonConfiguration.JobInfo.JobName

                    clearSubObject(target.JobCommonConfiguration.ColorInfo)
                    target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    ' GlossMode and every ColorInfo field other than AutoInfo and Mode stay
                    ' cleared.
                    target.JobCommonConfiguration.ColorInfo.AutoInfo = temp.JobCommonConfiguration.ColorInfo.AutoInfo
                    target.JobCommonConfiguration.ColorInfo.Mode = temp.JobCommonConfiguration.ColorInfo.Mode

                    clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                    ' Auto exposure, background density, brightness and monochrome density are the
                    ' only image adjustments kept.
                    target.JobCommonConfiguration.ImageAdjust.AutoExpo = temp.JobCommonConfiguration.ImageAdjust.AutoExpo
                    target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = temp.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    target.JobCommonConfiguration.ImageAdjust.Brightness = temp.JobCommonConfiguration.ImageAdjust.Brightness
                    target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = temp.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                    ' A key that is not a fax key keeps this whole copied scan configuration. Only
                    ' a fax key is wiped and partly rebuilt in the block below.
                    target.ScanConfiguration = temp.ScanConfiguration.Copy

                    ' Abbr宛先元がFAX宛先なら初期化
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        '以下の情報に関してはプログラムキーに含めないので削除する
                        clearSubObject(target.ScanConfiguration)
                        target.ScanConfiguration.NegPosReverse = Nothing
                        target.ScanConfiguration.Mirror = Nothing

                        'スキャン設定のうち、Fax宛先時においても編集できる項目をセットする
                        target.ScanConfiguration.DuplexMode = temp.ScanConfiguration.DuplexMode
                        ' Each field restored here comes from temp, so anything not listed in this
                        ' block, NegPosReverse and Mirror included, is absent from a fax key.
                        target.ScanConfiguration.CoverAndDuplex = temp.ScanConfiguration.CoverAndDuplex
                        target.ScanConfiguration.DividedReading = temp.ScanConfiguration.DividedReading
                        target.ScanConfiguration.Thick = temp.ScanConfiguration.Thick
                        'THICKでnullの場合はfalseで設定する
                        If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                            target.ScanConfiguration.Thick = "false"
                        End If
                        target.ScanConfiguration.NoImageAreaErase = temp.ScanConfiguration.NoImageAreaErase
                        'NoImageAreaEraseでnull/空白の場合はfalseで設定する
                        If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                            target.ScanConfiguration.NoImageAreaErase = "false"
                        End If
                        target.ScanConfiguration.DoneStamp = temp.ScanConfiguration.DoneStamp
                        ' OriginalOrientation, OriginalImage and OriginalSize must each exist on
                        ' temp, since Copy is called on them without a check.
                        target.ScanConfiguration.OriginalOrientation = temp.ScanConfiguration.OriginalOrientation.Copy
                        target.ScanConfiguration.OriginalImage = temp.ScanConfiguration.OriginalImage.Copy
                        target.ScanConfiguration.OriginalSize = temp.ScanConfiguration.OriginalSize.Copy
                        '原稿Size設定AUTO対応
                        ' オートサイズが指定された場合、Dimension,SizeCode,FeedDirectionの設定を抜く
                        If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                            ' Only the exact text "true" in AutoInfo triggers this trim. Any other
                            ' value keeps the fixed size, direction and code.
                            target.ScanConfiguration.OriginalSize.Dimension = Nothing
                            target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                            target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If
                        target.ScanConfiguration.SpecialOriginModeType = temp.ScanConfiguration.SpecialOriginModeType
                        target.ScanConfiguration.Resolution = temp.ScanConfiguration.Resolution.Copy
                        ' A fax key never carries a Dpi value, whatever the snapshot held.
                        target.ScanConfiguration.Resolution.Dpi = Nothing
                        target.ScanConfiguration.FileFormat = temp.ScanConfiguration.FileFormat
                        '#11338
                        target.ScanConfiguration.PdfMergeType = temp.ScanConfiguration.PdfMergeType
                        'ページ連結設定APP対応
                        target.ScanConfiguration.OutputPageMode = temp.ScanConfiguration.OutputPageMode
                        'スキャン 消し込み機能対応_v2.0.0
                        target.ScanConfiguration.OriginalErase = temp.ScanConfiguration.OriginalErase.Copy
                        ' Bind and OriginalErase must exist on temp, and so must BookCopy below,
                        ' since each is copied without a check.
                        target.ScanConfiguration.Bind = temp.ScanConfiguration.Bind.Copy
                        ' Bind項目AUTO対応
                        If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                            ' With Bind set to auto, only AutoInfo and any fields outside these
                            ' three remain. Any other AutoInfo value keeps direction, enable and
                            ' value.
                            target.ScanConfiguration.Bind.Direction = Nothing
                            target.ScanConfiguration.Bind.Enable = Nothing
                            target.ScanConfiguration.Bind.Value = Nothing
                        End If
                        target.ScanConfiguration.BookCopy = temp.ScanConfiguration.BookCopy.Copy
                    End If

                    ' The whole print section is copied and then wiped, so everything except the
                    ' TextPrintInfo rebuilt below is lost. TextPrintInfo is itself wiped, and only
                    ' its four stamps are brought back.
                    target.PrintConfiguration = temp.PrintConfiguration.Copy
                    clearSubObject(target.PrintConfiguration)
                    '------------------------------------------------
                    'Vol.20 テキスト印刷ラインナップの追加に対する対応
                    '------------------------------------------------
                    target.PrintConfiguration.TextPrintInfo = temp.PrintConfiguration.TextPrintInfo.Copy
                    clearSubObject(target.PrintConfiguration.TextPrintInfo)
                    '------------------------------------------------
                    target.PrintConfiguration.TextPrintInfo.Stamp = temp.PrintConfiguration.TextPrintInfo.Stamp.Copy
                    ' Each stamp must exist on temp, and the Enable checks below then read these
                    ' copies on target.
                    target.PrintConfiguration.TextPrintInfo.DateStamp = temp.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.PageStamp = temp.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = temp.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                    'Stamp初期化
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse
                       target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false") Then
                        ' A stamp that is off or unset is reduced to a bare Enable of "false". A
                        ' stamp whose Enable holds any other value, such as "true", keeps all its
                        ' fields.
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                        target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                    End If
                    'DateStamp初期化
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse
                       target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false") Then
                        ' Same rule for the date stamp: it keeps its fields only when Enable holds
                        ' something other than empty or "false".
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                        target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                    End If
                    'PageStamp初期化
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse
                       target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false") Then
                        ' Same rule for the page stamp.
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                        target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                    End If
                    'HeaderFooterStamp初期化
                    If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse
                       target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                        ' The header and footer stamp uses "Off" rather than "false" as its
                        ' disabled value, both in the test and when it is reset.
                        clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    ' Numbering is never kept on a program key, whatever the snapshot held.
                    target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else
                    ' Without scan permission, the key carries no job, print or scan section at
                    ' all.
                    target.JobCommonConfiguration = Nothing
                    target.PrintConfiguration = Nothing
                    target.ScanConfiguration = Nothing
                End If

                'Ver.3.0以降はグループの種別変換
                If oapVersion.Major >= 3 Then
                    ' Uses the same version rule as UpdateGroup. From major version 3 on, every
                    ' key is a "Send" key. Earlier versions type the key as "Fax" or "Scan" with
                    ' the same list-based fax test used above.
                    target.SendConfiguration.SendGroup = "Send"
                Else
                    ' プログラムキー情報を参照しFAX宛先タイプかを判定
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
        ''' オブジェクトの初期化処理
        ''' </summary>
        ''' <param name="target"></param>
        ''' <remarks></remarks>
        Private Shared Sub clearSubObject(ByVal target As Object)
            'クラスの種別を取得
            Dim targetType As Type = target.GetType()
            'プロパティを取得
            Dim propertyList() As System.Reflection.PropertyInfo = targetType.GetProperties
            'コレクション型の場合は処理を行わない
            If targetType.BaseType.Name.Equals("CollectionBase") Then
                ' Only the immediate base type's name is compared. A class whose direct base is
                ' CollectionBase is left untouched, but a class two levels below it is still
                ' cleared.
                Return
            End If
            ' Every public property that can be both read and written is set to Nothing; for
            ' value-type properties, reflection turns that into the default value, such as 0 or
            ' False. target itself must not be Nothing. Callers then assign back the few fields
            ' they keep, so a property added to these classes is dropped from program keys unless
            ' it is restored explicitly.
            For Each oPropertyInfo As System.Reflection.PropertyInfo In propertyList
                If oPropertyInfo.CanRead AndAlso oPropertyInfo.CanWrite Then
                    oPropertyInfo.SetValue(target, Nothing, Nothing)
                End If
            Next
        End Sub

        ''' <summary>
        ''' booleanタイプのデータの整形処理
        ''' </summary>
        ''' <param name="target"></param>
        ''' <remarks></remarks>
        Private Shared Sub updateBooleanData(ByVal target As Object)
            'クラスの種別を取得
            Dim targetType As Type = target.GetType()
            'プロパティを取得
            Dim propertyList() As System.Reflection.PropertyInfo = targetType.GetProperties
            ' Holds either the text of a String property or the object behind a reference-type
            ' property.
            Dim propertyValue As Object
            ' Despite its name, this variable holds the property's text value, not a type name.
            Dim propertyType As String
            'コレクション型の場合は処理を行わない
            If targetType.BaseType.Name.Equals("CollectionBase") Then
                ' Uses the same CollectionBase rule as clearSubObject: collection objects are not
                ' walked.
                Return
            End If
            Try
                For Each oPropertyInfo As System.Reflection.PropertyInfo In propertyList
                    If oPropertyInfo.CanRead AndAlso oPropertyInfo.CanWrite Then
                        ' String properties whose text is true or false in any casing are
                        ' rewritten in lower case, so "True" becomes "true" and "FALSE" becomes
                        ' "false". Any other text is left as it is, including the empty string
                        ' Convert.ToString returns for Nothing.
                        If oPropertyInfo.PropertyType.Name.Equals("String") Then
                            propertyValue = Convert.ToString(oPropertyInfo.GetValue(target, Nothing))
                            If propertyValue IsNot Nothing Then
                                propertyType = Convert.ToString(propertyValue)
                                If propertyType.ToLower.Equals("false") Then
                                    propertyType = "false"
                                    oPropertyInfo.SetValue(target, propertyType, Nothing)
                                ElseIf propertyType.ToLower.Equals("true") Then
                                    propertyType = "true"
                                    oPropertyInfo.SetValue(target, propertyType, Nothing)
                                End If
                            End If
                        ElseIf oPropertyInfo.PropertyType.IsValueType = False Then
                            ' Other reference-type properties are walked recursively, so the
                            ' rewrite reaches nested settings. Value-type properties are skipped.
                            propertyValue = oPropertyInfo.GetValue(target, Nothing)
                            updateBooleanData(propertyValue)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' FAX宛先かどうかを判定する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' Each missing link in the chain down to SendMode yields False rather than an
            ' exception, so partly filled entries, such as those in UpdateGroup's reference list,
            ' are treated as non-fax.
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
            ' Fax, Ifax, SipFax and IPAddressFax count as fax destinations. Every other mode, Abbr
            ' and GroupAbbr included, gives False, because this overload has no lists to resolve
            ' them against.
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
        ''' FAX宛先かどうかを判定する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFaxAddress(ByVal target As DataObjectV53.Device.Address.CProgramKey, ByVal faxAbbrList As Specialized.StringCollection, ByVal faxGroupList As Specialized.StringCollection) As Boolean
            ' Same null chain as the CAbbr overload: any missing link gives False.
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
                ' A key that points at an address entry is a fax key only if the entry's number,
                ' normalized with Convert.ToInt32(...).ToString, is in faxAbbrList; for example,
                ' text "012" is looked up as "12". For this mode faxAbbrList must not be Nothing,
                ' and for GroupAbbr neither may faxGroupList.
                Case "Abbr"
                    If faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
                Case "GroupAbbr"
                    ' Group keys follow the same rule, matching GroupAbbrNo against faxGroupList.
                    If faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString) Then
                        Return True
                    Else
                        Return False
                    End If
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 認証情報をバージョンアップ時に調整する
        ''' </summary>
        ''' <param name="targetAuth">調整する認証情報</param>
        ''' <param name="oapVersion">対象バージョン</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV53.Device.CAuthentication, ByVal oapVersion As ExVersion)

            'OAP4.1以降ならそのまま
            If oapVersion.Major > 4 Then
                ' Any major version above 4 needs no change.
                Return
            End If

            'OAP4.1未満なら以下の処理を行う
            If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
                ' Within major version 4, minor 1 and above are left alone, so 4.0 continues.
                ' Every major version below 4 always continues.
                Return
            End If

            '詳細設定モードがSimpleAuthenticateModeで、パブリックの有効/無効が無効の場合
            If targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso
               targetAuth.AuthSetting.AuthMode.IsAuthTypeServer = False AndAlso
               targetAuth.AuthSetting.IsTrackWithAuthentication = False Then
                ' Public-user access is switched off only for simple user authentication that is
                ' neither server-based nor tied to tracking. For example, version 4.0 with those
                ' settings and IsPublicUser True ends with False. targetAuth, AuthSetting and
                ' AuthMode must all exist.
                If targetAuth.AuthSetting.AuthMode.IsPublicUser = True Then
                    targetAuth.AuthSetting.AuthMode.IsPublicUser = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' 認証情報をバージョンアップ時に調整する
        ''' </summary>
        ''' <param name="targetAuth">調整する認証情報</param>
        ''' <param name="oapVersion">対象バージョン</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)>
        Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV53.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As ExVersion)

            '【method="None"の場合
            If targetAuth.DeviceAuthMethod.Equals("None") Then
                ' Decisions read targetAuth and the card flags in oCanCard, but every change is
                ' written to sourceAuth; targetAuth is never modified. targetAuth.DeviceAuthMethod
                ' must not be Nothing. When it is "None", sourceAuth's card and biometric settings
                ' are replaced by new objects, and its own DeviceAuthMethod is left as it was.
                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
            ElseIf Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                'targetとsourceの認証方式が異なる場合は、sourceを更新する
                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ' A method mismatch resets the source completely. Example: target "CardAuth"
                ' against source "BiometricAuth" leaves the source on "None" with new, empty
                ' settings.
                sourceAuth.BiometricAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                sourceAuth.DeviceAuthMethod = "None"
            ElseIf targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then

                ' Both methods are "BiometricAuth" in this branch, so the card settings are always
                ' replaced.
                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                ' A device type of exactly "Au102" keeps the biometric settings only for major
                ' version 4; for example, 3.25 or 5.0 fall back to "None". Any other device type
                ' keeps them on every version. targetAuth.BiometricAuthSetting and its device type
                ' must not be Nothing.
                If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                    '【Method="BiometricAuth" かつ証明書の場合
                    '対象がVer4.0以外の場合は削除
                    If oapVersion.Major <> 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.BiometricAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                    End If
                End If
            ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then

                ' Both methods are "CardAuth" in this branch, so the biometric settings are always
                ' replaced. Versions below 3, and exactly 3.0, then lose card authentication.
                ' Others, for example 3.2 or 3.25, go on to the per-type rules keyed on
                ' sourceAuth.AuthDataType.
                sourceAuth.BiometricAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
                '【Method="CardAuth"かつ、3.2未満(Ver4.0未満)の場合】 / 【Ver3.25】
                If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                Else
                    ' Each card type is checked against the version where it has a version rule,
                    ' then against its flag in oCanCard, then against targetAuth's data type.
                    ' Failing any step resets sourceAuth to "None" with a new CardAuthSetting. For
                    ' most types, a target type of HID or HIDiClass is the failing case; for HID
                    ' and HIDiClass it is any other target type. NONE, and any type not listed, is
                    ' left unchanged.
                    Select Case sourceAuth.AuthDataType
                        ' MIFARE has no version rule beyond the 3.0 cut above. It needs
                        ' EnableMifare and a target type other than HID or HIDiClass.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                            '【Method="CardAuth" かつ"MifARE"がカード種別に含まれない場合】
                            If oCanCard.EnableMifare = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                '【"MifARE"をサポートしない場合】
                                If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                   targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If

                        ' FeliCa likewise has no version rule of its own. It needs EnableFelica
                        ' and a target type other than HID or HIDiClass.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FELICA
                            '【Method="CardAuth"かつ、"FeliCa"がカード種別に含まれない場合】
                            If oCanCard.EnableFelica = False Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                'FeliCa
                                'DataTypeがFelica以外で　ServiceCodeをサポートしない場合
                                If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                    targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                End If
                            End If
                        ' HID is refused for exactly 3.2 and 3.25, while 3.3 or 4.0 go on. It then
                        ' needs EnableHid and, unlike the other types, a target that also uses HID
                        ' or HIDiClass; a target on MIFARE resets it.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                            '【Method="CardAuth"かつ、カード種別（標準）に"HID"をサポートしていない場合 / AuthDataType="Hid"て、認証方式（標準）で"HID"がサポートしていない場合】 / 【Ver3.25】
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                '【Method="CardAuth"かつ、カード種別（外部接続）に"HID"をサポートしていない場合 / AuthDataType="Hid"で、認証方式（外部接続）で"HID"がサポートしていない場合】
                                If oCanCard.EnableHid = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"HID"をサポートしない場合】
                                    If targetAuth.AuthDataType <> DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID AndAlso
                                         targetAuth.AuthDataType <> DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If
                        ' Minor below 4 covers 3.1 to 3.3 here, since 3.0 never reaches this
                        ' point. 3.25 is named separately because its minor is above 4. Example:
                        ' 3.3 resets, while 3.4 and every 4.x go on to the EnableFcfCampus check.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            '【Ver3.25、Ver3.3.0未満】
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse
                               (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                'OAP3.3以降
                                '【Method="CardAuth"かつ、カード種別に"FeliCa campus"をサポートしていない場合】
                                If oCanCard.EnableFcfCampus = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"FeliCa campus"をサポートしない場合】
                                    If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                        targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If
                        ' Same version and target-type rules as FcfCampus, with EnableFcfGeneral
                        ' as the card flag.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            '【Ver3.25、Ver3.3.0未満】
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse
                               (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                'OAP3.3以降
                                '【Method="CardAuth"かつ、カード種別に"FeliCa general"をサポートしていない場合】
                                If oCanCard.EnableFcfGeneral = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"FeliCa general"をサポートしない場合】
                                    If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                        targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If

                        ' Same version and target-type rules as FcfCampus, with EnableSsfc as the
                        ' card flag.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                            '【Ver3.25、Ver3.3.0未満】
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse
                               (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                'OAP3.3以降
                                '【Method="CardAuth"かつ、カード種別に"3G-SSFC"をサポートしていない場合】
                                If oCanCard.EnableSsfc = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"3G-SSFC"をサポートしない場合】
                                    If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                        targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If

                        ' Same version and target-type rules as FcfCampus, with EnableMifarePid as
                        ' the card flag.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePID
                            '【Ver3.25、Ver3.3.0未満】
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse
                               (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                '【Method="CardAuth"かつ、カード種別に"MIFARE"をサポートしていない場合】
                                If oCanCard.EnableMifarePid = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"MIFARE"をサポートしない場合】
                                    If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                        targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If

                        ' Same version and target-type rules as FcfCampus, with EnableLegicPid as
                        ' the card flag.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            '【Ver3.25、Ver3.3.0未満】
                            If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse
                               (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                '【Method="CardAuth"かつ、カード種別に"LEGIC"をサポートしていない場合】
                                If oCanCard.EnableLegicPid = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"LEGIC"をサポートしない場合】
                                    If targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID OrElse
                                        targetAuth.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If

                        ' HIDiClass needs major version 4 or above, so every 3.x resets it. Past
                        ' that, it follows the HID rules, using EnableHidiClass and requiring a
                        ' target type of HID or HIDiClass.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass
                            '【Ver3.3.0未満】
                            If oapVersion.Major < 4 Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                            Else
                                '【Method="CardAuth"かつ、カード種別に"HIDiClassをサポートしていない場合】
                                If oCanCard.EnableHidiClass = False Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                Else
                                    '【"HIDiClass"をサポートしない場合】
                                    If targetAuth.AuthDataType <> DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID AndAlso
                                        targetAuth.AuthDataType <> DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass Then
                                        sourceAuth.DeviceAuthMethod = "None"
                                        sourceAuth.CardAuthSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
                                    End If
                                End If
                            End If

                        ' NONE leaves sourceAuth's card settings and method as they are.
                        Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
                            '変換しない
                    End Select
                End If
            End If
        End Sub
    End Class
End Namespace
