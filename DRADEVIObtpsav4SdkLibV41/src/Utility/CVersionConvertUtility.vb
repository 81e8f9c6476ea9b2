' Rewrites V4.1 address-book and authentication data objects so that each carries only the fields
' that fit its send mode and the external API version passed in as ExVersion. UpdateAbbr and
' UpdateProgramKey follow one pattern: snapshot the target with Copy, set every mode-specific
' block to Nothing, then restore from the snapshot only the blocks that SendMode selects.
' UpdateGroup and UpdateProgramKey set SendGroup: "Send" from major version 3 on, otherwise "Fax"
' or "Scan" depending on whether the entry resolves to a fax address through the IsFaxAddress
' overloads. Abbreviation and group numbers are matched as text after
' Convert.ToInt32(...).ToString(), so the fax lists given to UpdateProgramKey must hold numbers in
' that form. UpdateAuth and UpdateAuthDeviceSetting switch off authentication options that the
' given version or the device's enabled card types do not allow.
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace Utility
''' <summary>
''' Has no fields and only Shared members, so there is no state between calls; every method works
''' only on the objects passed to it and changes them in place.
''' </summary>
Public Class CVersionConvertUtility
    ''' <summary>
    ''' This method provides to update Abbr follow the SendMode.
    ''' </summary>
    ''' <param name="target">Abbr Object.</param>
    ''' <param name="oapVersion">external version.</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAbbr(ByVal target As DataObjectV41.Device.Address.CAbbr, _
                                ByVal oapVersion As ExVersion)



        ' An exception from any step below ends the method without reaching the caller, and target
        ' keeps whatever changes were already made.
        Try
            ' The snapshot must be taken before the clearing, because every restore below reads
            ' from backup; once target's fields are set to Nothing, target itself no longer holds
            ' the values to bring back.
            Dim backup As DataObjectV41.Device.Address.CAbbr = target.Copy()



            'Remove all invisible parameters.
            target.SendConfiguration.AddressInfo.AbbrNo = Nothing
            ' Every per-mode address block is blanked here so that, after the Select, at most one
            ' of them holds a value: the block named by SendMode.
            target.SendConfiguration.AddressInfo.BoxMode = Nothing
            target.SendConfiguration.AddressInfo.EmailMode = Nothing
            target.SendConfiguration.AddressInfo.FaxMode = Nothing
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SmbMode = Nothing
            target.EnableCommunicationSetting = backup.EnableCommunicationSetting
            ' All four fax sub-blocks are cleared; only the fax-type send modes bring any of them
            ' back, and they do so with Copy, so target does not share those objects with backup.
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing
            ' NotificationMode and EmailInfo stay Nothing for every abbreviation; this method has
            ' no branch that restores them.
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing

            'Resset the visible parameters follow the SendMode
            Select Case target.SendConfiguration.AddressInfo.SendMode
                ' Email, Smb, Box and Ftp restore only their own address block. A SendMode not
                ' listed here, or Nothing, leaves every block blanked, the same as "None".
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = backup.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = backup.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = backup.SendConfiguration.AddressInfo.BoxMode
                ' Ifax brings back the address block, the fax IfaxMode and FaxCommonMode;
                ' FaxSendMode and NetworkFaxMode stay Nothing.
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = backup.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = backup.FaxConfiguration.IfaxMode.Copy()
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                ' Fax keeps FaxCommonMode and FaxSendMode but neither IfaxMode nor NetworkFaxMode.
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = backup.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = backup.SendConfiguration.AddressInfo.FtpServerMode
                ' SipFax and IPAddressFax both use NetworkFaxMode together with FaxCommonMode;
                ' their FaxSendMode stays Nothing here, unlike in UpdateProgramKey.
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = backup.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = backup.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                ' An abbreviation that points at another abbreviation or at a group keeps only the
                ' referenced number; no fax settings are restored for it, whatever the referenced
                ' entry is.
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = backup.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = backup.SendConfiguration.AddressInfo.GroupAbbrNo
                ' An explicit empty branch: a "None" entry keeps none of the blocks cleared above.
                Case "None"

            End Select

            'Remove unused parameters.
            target.EnableCommunicationSetting = Nothing
            ' TargetAddressType and SendGroup are dropped for every abbreviation, whatever its
            ' mode.
            target.SendConfiguration.TargetAddressType = Nothing
            target.SendConfiguration.SendGroup = Nothing
            ' The guard is needed because every non-fax mode leaves FaxCommonMode as Nothing. For
            ' example, SendMode "Email" skips these two assignments, while "Fax" has its restored
            ' FaxCommonMode trimmed of InOutSide and NumberOfOriginal.
            If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' The Abbr List in Group from 3.0 is show as Scan page in C658,So all abbr is belong to send. 
    ''' </summary>
    ''' <param name="targetList"></param>
    ''' <param name="referAbbrList"></param>
    ''' <param name="oapVersion"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV41.Device.Address.CGroupAbbrCollection, _
                            ByVal referAbbrList As DataObjectV41.Device.Address.CAbbrCollection, _
                            ByVal oapVersion As ExVersion)
        'All abbr is belong to send.
        If oapVersion.Major >= 3 Then
            ' From major version 3 on, every group is labelled "Send" whatever its members are,
            ' and referAbbrList is not read. Versions 3.0 and 4.1 both return here.
            Dim group As DataObjectV41.Device.Address.CGroupAbbr
            For Each group In targetList
                group.SendGroup = "Send"
            Next
            Return
        End If
        'The group is belong to Scan when any one of group member is belong to Send
        'The group is belong to Fax request force to set 'Monochrome'
        Dim isFaxGroup As Boolean
        ' Collects the numbers of every abbreviation in referAbbrList whose own SendMode is a fax
        ' type. The numbers are normalised through Convert.ToInt32 and ToString, so "007" is
        ' stored as "7". AbbrNoList entries are compared as they stand, so they match only when
        ' written in that same plain decimal form.
        Dim faxAbbrList As New Specialized.StringCollection
        Dim abbr As DataObjectV41.Device.Address.CAbbr
        Dim group_2_0 As DataObjectV41.Device.Address.CGroupAbbr
        Dim abbrNo As String

        For Each abbr In referAbbrList
            If IsFaxAddress(abbr) = True Then
                ' A non-numeric AbbrNo makes Convert.ToInt32 throw a FormatException, and with no
                ' Try in this method it reaches the caller. An AbbrNo of Nothing converts to 0 and
                ' is stored as "0".
                faxAbbrList.Add(Convert.ToInt32(abbr.AbbrNo).ToString())
            End If
        Next

        For Each group_2_0 In targetList
            ' Reset for each group, so that a fax result is not carried over from the previous
            ' group.
            isFaxGroup = False

            ' One fax member is enough to make the whole group a fax group, so the scan stops at
            ' the first match. Example: members "3" and "12" with faxAbbrList holding "12" give
            ' "Fax".
            For Each abbrNo In group_2_0.AbbrNoList
                If faxAbbrList.Contains(abbrNo) Then
                    isFaxGroup = True
                    Exit For
                End If
            Next

            If isFaxGroup = True Then
                group_2_0.SendGroup = "Fax"
                ' Fax groups also have Model forced to "Monochrome"; scan groups keep whatever
                ' Model they had.
                group_2_0.Model = "Monochrome"
            Else
                group_2_0.SendGroup = "Scan"
            End If

        Next
    End Sub


    ''' <summary>
    ''' This method provides to update ProgramKey follow the external version and sendMode. 
    ''' </summary>
    ''' <param name="target">Abbr Object.</param>
    ''' <param name="oapVersion">External Version.</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV41.Device.Address.CProgramKey, _
                                ByVal faxAbbrList As Specialized.StringCollection, _
                                ByVal faxGroupList As Specialized.StringCollection, _
                                ByVal oapVersion As ExVersion, _
                                ByVal bSameDeviceSameOption As Boolean)
        ' As in UpdateAbbr, any exception below is caught here and ends the method, leaving target
        ' partly rewritten.
        Try
            'Backup old object.
            Dim backup As DataObjectV41.Device.Address.CProgramKey = target.Copy

            'Remove all invisible parameters.
            target.SendConfiguration.AddressInfo.AbbrNo = Nothing
            ' Blanks the per-mode address blocks so that only the one chosen by SendMode below
            ' gets restored.
            target.SendConfiguration.AddressInfo.BoxMode = Nothing
            target.SendConfiguration.AddressInfo.EmailMode = Nothing
            target.SendConfiguration.AddressInfo.FaxMode = Nothing
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SmbMode = Nothing
            ' The string flags are rebuilt from the snapshot's boolean accessors: True.ToString
            ' gives "True", which is lowered to "true". The Fax branch and the checks further down
            ' read target.IsEnableCommunicationSetting and target.IsEnableScanSetting after this
            ' point.
            target.EnableCommunicationSetting = backup.IsEnableCommunicationSetting.ToString.ToLower
            target.EnableScanSetting = backup.IsEnableScanSetting.ToString.ToLower
            ' Fax sub-blocks and notification data are cleared here and restored only by the
            ' branches and checks that follow.
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing


            'Resset the visible parameters follow the SendMode
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = backup.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = backup.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = backup.SendConfiguration.AddressInfo.BoxMode
                ' Unlike UpdateAbbr, Ifax here also keeps FaxSendMode.
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = backup.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = backup.FaxConfiguration.IfaxMode.Copy()
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                ' Fax always keeps FaxCommonMode, but keeps FaxSendMode only when target's
                ' communication flag, just rebuilt from backup, is on.
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = backup.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    If (target.IsEnableCommunicationSetting = True) Then
                        target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    End If
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = backup.SendConfiguration.AddressInfo.FtpServerMode
                ' SipFax and IPAddressFax each keep NetworkFaxMode, FaxCommonMode and FaxSendMode.
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = backup.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = backup.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                    target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                ' An Abbr key keeps its fax settings only when the abbreviation it points at is
                ' listed in faxAbbrList.
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = backup.SendConfiguration.AddressInfo.AbbrNo
                    ' AbbrNo must be restored before this call, because IsFaxAddress reads the
                    ' number from target. If it were still Nothing, Convert.ToInt32 would give 0
                    ' and the lookup would test "0".
                    If (IsFaxAddress(target, faxAbbrList, faxGroupList) = True) Then
                        target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    End If
                ' Works the same way as Abbr, but takes GroupAbbrNo and checks it against
                ' faxGroupList; the number is restored first for the same reason.
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = backup.SendConfiguration.AddressInfo.GroupAbbrNo
                    If (IsFaxAddress(target, faxAbbrList, faxGroupList) = True) Then
                        target.FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        target.FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    End If
                ' "None" keeps no address block and no fax settings.
                Case "None"

            End Select

            ' The comparison is exact, so only the lowercase text "true" counts. When it matches,
            ' communication settings are switched on even if the key had them off, and the check
            ' below then restores the notification data.
            If ("true".Equals(backup.FaxConfiguration.FaxCommonMode.FaxCapability)) Then
                target.IsEnableCommunicationSetting = True
            End If

            ' NotificationMode and EmailInfo survive only while communication settings are on;
            ' otherwise they stay Nothing from the blanking above.
            If (target.IsEnableCommunicationSetting = True) Then
                target.SendConfiguration.NotificationMode = backup.SendConfiguration.NotificationMode.Copy()
                target.SendConfiguration.EmailInfo = backup.SendConfiguration.EmailInfo.Copy()
            End If

            'Remove unused parameters.
            If Not target.FaxConfiguration Is Nothing AndAlso Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If

            '(P)v41, Scan setting is added in OpenAPI 3_0. -- Start
            If (bSameDeviceSameOption = False) Then
                ' When the two devices differ in model or options, scan settings are forced off,
                ' so the Else branch below removes the job, scan and print blocks entirely.
                target.IsEnableScanSetting = False
            End If
            ' Each block follows the same pattern: copy it whole from backup, null every writable
            ' property with clearSubObject, then copy back a fixed list of fields. Only the fields
            ' listed here survive.
            If (target.IsEnableScanSetting = True) Then
                target.JobCommonConfiguration = backup.JobCommonConfiguration.Copy()
                ' After the clearing, JobName is the only JobInfo field that comes back.
                clearSubObject(target.JobCommonConfiguration.JobInfo)

                target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                target.JobCommonConfiguration.JobInfo.JobName = backup.JobCommonConfiguration.JobInfo.JobName

                ' From ColorInfo only AutoInfo and Mode come back; GlossMode and every other field
                ' stay Nothing.
                clearSubObject(target.JobCommonConfiguration.ColorInfo)
                target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                target.JobCommonConfiguration.ColorInfo.AutoInfo = backup.JobCommonConfiguration.ColorInfo.AutoInfo
                target.JobCommonConfiguration.ColorInfo.Mode = backup.JobCommonConfiguration.ColorInfo.Mode

                ' ImageAdjust keeps only its four exposure and density fields.
                clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                target.JobCommonConfiguration.ImageAdjust.AutoExpo = backup.JobCommonConfiguration.ImageAdjust.AutoExpo
                target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = backup.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                target.JobCommonConfiguration.ImageAdjust.Brightness = backup.JobCommonConfiguration.ImageAdjust.Brightness
                target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = backup.JobCommonConfiguration.ImageAdjust.MonochromeDensity


                ' For a key that does not resolve to fax, this full copy of ScanConfiguration
                ' stays as it is; only fax keys have it cut down below.
                target.ScanConfiguration = backup.ScanConfiguration.Copy()

                ' For Abbr and GroupAbbr keys this uses the number restored in the Select above,
                ' so the same key is judged here as it was there.
                If (IsFaxAddress(target, faxAbbrList, faxGroupList) = True) Then
                    '30% ignore support
                    clearSubObject(target.ScanConfiguration)
                    target.ScanConfiguration.NegPosReverse = Nothing
                    target.ScanConfiguration.Mirror = Nothing
                    
                    ' From this point on, each scan field is brought back one by one from backup;
                    ' any field not named below stays Nothing after the clearing.
                    target.ScanConfiguration.DuplexMode = backup.ScanConfiguration.DuplexMode
                    target.ScanConfiguration.CoverAndDuplex = backup.ScanConfiguration.CoverAndDuplex
                    target.ScanConfiguration.DividedReading = backup.ScanConfiguration.DividedReading

                    ' A missing or empty Thick becomes "false", while any other text is kept.
                    ' Example: "" becomes "false", and "true" stays "true". NoImageAreaErase below
                    ' follows the same rule.
                    target.ScanConfiguration.Thick = backup.ScanConfiguration.Thick
                    If (target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("")) Then
                        target.ScanConfiguration.Thick = "false"
                    End If
                    target.ScanConfiguration.NoImageAreaErase = backup.ScanConfiguration.NoImageAreaErase
                    If (target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase)) Then
                        target.ScanConfiguration.NoImageAreaErase = "false"
                    End If

                    target.ScanConfiguration.DoneStamp = backup.ScanConfiguration.DoneStamp
                    ' These three sub-objects are copies of backup's, so the AutoInfo trimming of
                    ' OriginalSize below does not change backup.
                    target.ScanConfiguration.OriginalOrientation = backup.ScanConfiguration.OriginalOrientation.Copy()
                    target.ScanConfiguration.OriginalImage = backup.ScanConfiguration.OriginalImage.Copy()
                    target.ScanConfiguration.OriginalSize = backup.ScanConfiguration.OriginalSize.Copy()
                    ' With AutoInfo "true", the explicit size fields are dropped, leaving only
                    ' automatic detection. A missing AutoInfo counts as not automatic; Bind below
                    ' behaves the same.
                    If ("true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo)) Then
                        target.ScanConfiguration.OriginalSize.Dimension = Nothing
                        target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                        target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                    End If

                    target.ScanConfiguration.SpecialOriginModeType = backup.ScanConfiguration.SpecialOriginModeType
                    ' Resolution is kept, but its Dpi value is removed.
                    target.ScanConfiguration.Resolution = backup.ScanConfiguration.Resolution.Copy()
                    target.ScanConfiguration.Resolution.Dpi = Nothing
                    target.ScanConfiguration.FileFormat = backup.ScanConfiguration.FileFormat
                    target.ScanConfiguration.PdfMergeType = backup.ScanConfiguration.PdfMergeType
                    target.ScanConfiguration.OriginalErase = backup.ScanConfiguration.OriginalErase.Copy()

                    target.ScanConfiguration.Bind = backup.ScanConfiguration.Bind.Copy()
                    If ("true".Equals(target.ScanConfiguration.Bind.AutoInfo)) Then
                        target.ScanConfiguration.Bind.Direction = Nothing
                        target.ScanConfiguration.Bind.Enable = Nothing
                        target.ScanConfiguration.Bind.Value = Nothing
                    End If
                    ' BookCopy is copied whole, with none of its fields cleared.
                    target.ScanConfiguration.BookCopy = backup.ScanConfiguration.BookCopy.Copy()

                End If

                ' Apart from TextPrintInfo, which is rebuilt below, PrintConfiguration keeps none
                ' of its properties.
                target.PrintConfiguration = backup.PrintConfiguration.Copy()
                clearSubObject(target.PrintConfiguration)

                ' TextPrintInfo is copied and cleared, and then only the four stamp objects are
                ' restored as copies; Numbering and every other field end up as Nothing.
                target.PrintConfiguration.TextPrintInfo = backup.PrintConfiguration.TextPrintInfo.Copy()
                clearSubObject(target.PrintConfiguration.TextPrintInfo)
                target.PrintConfiguration.TextPrintInfo.Stamp = backup.PrintConfiguration.TextPrintInfo.Stamp.Copy()
                target.PrintConfiguration.TextPrintInfo.DateStamp = backup.PrintConfiguration.TextPrintInfo.DateStamp.Copy()
                target.PrintConfiguration.TextPrintInfo.PageStamp = backup.PrintConfiguration.TextPrintInfo.PageStamp.Copy()
                target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = backup.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy()
                ' A stamp whose Enable is missing, "" or "false" is cleared down to Enable =
                ' "false". HeaderFooterStamp below uses "Off" instead of "false".
                If (String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false")) Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.Stamp)
                    target.PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                End If
                If (String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false")) Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.DateStamp)
                    target.PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                End If
                If (String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false")) Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.PageStamp)
                    target.PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                End If
                If (String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off")) Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                End If
                target.PrintConfiguration.TextPrintInfo.Numbering = Nothing

            Else
                ' With scan settings off, the job, print and scan blocks are removed entirely
                ' rather than trimmed.
                target.JobCommonConfiguration = Nothing
                target.PrintConfiguration = Nothing
                target.ScanConfiguration = Nothing
            End If
            '(P)v41, Scan setting is added in OpenAPI 3_0. -- End

            If oapVersion.Major >= 3 Then
                ' From major version 3 on, every program key is labelled "Send".
                target.SendConfiguration.SendGroup = "Send"
            Else
                ' Before version 3, a key is labelled by whether it resolves to fax. Example:
                ' SendMode "Abbr" with AbbrNo "05", and faxAbbrList holding "5", gives "Fax"; an
                ' "Email" key gives "Scan".
                If IsFaxAddress(target, faxAbbrList, faxGroupList) = True Then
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
    ''' Clear the properties which type not value type.
    ''' </summary>
    ''' <param name="target">The object that should be cleard.</param>
    ''' <remarks></remarks>
    Private Shared Sub clearSubObject(ByVal target As Object)
        ' Sets every public property that can be both read and written to Nothing, whatever its
        ' type, so callers must copy back afterwards any field they want to keep. A target of
        ' Nothing makes GetType throw.
        Dim objType As Type = target.GetType
        Dim properties As Reflection.PropertyInfo() = objType.GetProperties()
        ' Only the immediate base type is checked, so an object whose direct base is
        ' CollectionBase is returned untouched, with its items left in place.
        If (objType.BaseType.Name.Equals("CollectionBase")) Then
            Return
        End If
        For Each prop As Reflection.PropertyInfo In properties
            If (prop.CanRead = True AndAlso prop.CanWrite = True) Then
                prop.SetValue(target, Nothing, Nothing)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Change the boolean data to lowercase.
    ''' </summary>
    ''' <param name="target">The object that should be cleard.</param>
    ''' <remarks></remarks>
    Private Shared Sub updateBooleanData(ByVal target As Object)
        ' Walks an object graph recursively and rewrites every read-write String property whose
        ' text is "true" or "false", in any letter case, to lowercase. Example: "FALSE" becomes
        ' "false", while "Yes" is left as it is.
        Dim objType As Type = target.GetType
        Dim properties As Reflection.PropertyInfo() = objType.GetProperties()
        If (objType.BaseType.Name.Equals("CollectionBase")) Then
            Return
        End If
        Try
            For Each prop As Reflection.PropertyInfo In properties
                If (prop.CanRead = True AndAlso prop.CanWrite = True) Then
                    If (prop.PropertyType.Name.Equals("String")) Then
                        ' Convert.ToString turns a Nothing value into an empty string, which
                        ' matches neither word, so an unset property is not written.
                        Dim bRet As Object = Convert.ToString(prop.GetValue(target, Nothing))
                        If (Not bRet Is Nothing) Then
                            Dim strValue As String = Convert.ToString(bRet)
                            If (strValue.ToLower.Equals("false")) Then
                                strValue = "false"
                                prop.SetValue(target, strValue, Nothing)
                            ElseIf (strValue.ToLower.Equals("true")) Then
                                strValue = "true"
                                prop.SetValue(target, strValue, Nothing)
                            End If
                        End If
                    Else
                        ' Reference-type properties that are not strings are descended into with a
                        ' recursive call; value-type properties are skipped, and collection
                        ' objects end the descent at the CollectionBase check.
                        If (Not prop.PropertyType.IsValueType) Then
                            Dim props As Object = prop.GetValue(target, Nothing)
                            updateBooleanData(props)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Judge the sendMode is belong to fax. 
    ''' And the send setting will be convert to Fax setting is belong to Fax.
    ''' </summary>
    ''' <param name="target">An instance of Abbr setting.</param>
    ''' <returns>
    ''' True send setting is belong to Fax.
    ''' Folse send setting isn't belong to Fax.
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function IsFaxAddress(ByVal target As DataObjectV41.Device.Address.CAbbr) As Boolean
        ' A missing link anywhere in target, SendConfiguration, AddressInfo or SendMode gives
        ' False instead of an exception.
        If (target Is Nothing) Then Return False
        If (target.SendConfiguration Is Nothing) Then Return False
        If (target.SendConfiguration.AddressInfo Is Nothing) Then Return False
        If (target.SendConfiguration.AddressInfo.SendMode Is Nothing) Then Return False

        ' Only the four direct fax modes count. This overload does not follow Abbr or GroupAbbr
        ' references, so an entry that points at a fax entry is reported as not fax.
        Select Case (target.SendConfiguration.AddressInfo.SendMode)
            Case "Fax", _
                "Ifax", _
                "SipFax", _
                "IPAddressFax"
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Judge the sendMode is belong to fax. 
    ''' And the send setting will be convert to Fax setting is belong to Fax.
    ''' </summary>
    ''' <param name="target">An instance of ProgramKey setting.</param>
    ''' <returns>
    ''' True send setting is belong to Fax.
    ''' Folse send setting isn't belong to Fax.
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function IsFaxAddress(ByVal target As DataObjectV41.Device.Address.CProgramKey, _
                                        ByVal faxAbbrList As Specialized.StringCollection, _
                                        ByVal faxGroupList As Specialized.StringCollection) As Boolean
        ' Null checks in the same order as the CAbbr overload; the two lists are not checked and
        ' are read only in the Abbr and GroupAbbr branches.
        If (target Is Nothing) Then Return False
        If (target.SendConfiguration Is Nothing) Then Return False
        If (target.SendConfiguration.AddressInfo Is Nothing) Then Return False
        If (target.SendConfiguration.AddressInfo.SendMode Is Nothing) Then Return False

        Select Case (target.SendConfiguration.AddressInfo.SendMode)
            Case "Fax", _
                "Ifax", _
                "SipFax", _
                "IPAddressFax"
                Return True
            ' The number is normalised before the lookup; for example, AbbrNo "012" is looked up
            ' as "12". A non-numeric number throws a FormatException, and a faxAbbrList of Nothing
            ' makes Contains throw, but only when SendMode is "Abbr".
            Case "Abbr"
                If (faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString())) Then
                    Return True
                End If
                Return False
            ' Same lookup as Abbr, using GroupAbbrNo against faxGroupList.
            Case "GroupAbbr"
                If (faxGroupList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.GroupAbbrNo).ToString())) Then
                    Return True
                End If
                Return False
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' This method provide to update Authentication information.
    ''' </summary>
    ''' <param name="targetAuth"></param>
    ''' <param name="oapVersion"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV41.Device.CAuthentication, ByVal oapVersion As ExVersion)
        ' Only versions below 4.1 are changed. For example, 5.0 and 4.1 return here or at the next
        ' check, while 4.0 and 3.x go on.
        If oapVersion.Major > 4 Then
            Return
        End If
        If ((oapVersion.Major = 4) AndAlso (oapVersion.Minor >= 1)) Then
            Return
        End If
        ' All four conditions must hold: simple mode is UserAuth, the authentication type is not
        ' server-based, tracking is not tied to authentication, and public-user access is on. Then
        ' public-user access is the only thing switched off.
        If targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
            targetAuth.AuthSetting.AuthMode.IsAuthTypeServer() = False AndAlso _
            targetAuth.AuthSetting.IsTrackWithAuthentication = False AndAlso _
            targetAuth.AuthSetting.AuthMode.IsPublicUser = True Then
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
        End If
    End Sub
    ''' <summary>
    ''' Reads targetAuth and oCanCard, and changes only sourceAuth. Each rejection sets
    ''' sourceAuth.DeviceAuthMethod to "None" and replaces the settings for the rejected method with
    ''' a newly constructed object. An accepted card setting keeps its CardAuthSetting, and an
    ''' accepted biometric setting keeps its BiometricAuthSetting.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV41.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, _
                                  ByVal targetAuth As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                  ByVal sourceAuth As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                  ByVal oapVersion As ExVersion)
        ' When the target uses no device authentication, the source loses both its card and
        ' biometric settings but keeps its DeviceAuthMethod text.
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
            sourceAuth.BiometricAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
            Return
        End If

        ' A method that differs from the target's drops the source to "None"; for example, target
        ' "CardAuth" with source "BiometricAuth". The comparison is ordinal and case-sensitive.
        If Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
            sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
            sourceAuth.BiometricAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
            sourceAuth.DeviceAuthMethod = "None"
            Return
        End If

        ' Biometric authentication always drops the card settings. An "Au102" reader on the target
        ' survives only when the major version is exactly 4; for example, 3.x or 5.0 resets the
        ' source to "None".
        If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
            sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
            If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                If oapVersion.Major <> 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.BiometricAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
                End If
            End If
        ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
            ' Card authentication always drops the biometric settings.
            sourceAuth.BiometricAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting()
            ' Versions before 3.1 reject card authentication outright; for example, 2.x and 3.0
            ' give "None". Version 3.25 has Minor 25, not 0, so it passes this check.
            If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                sourceAuth.DeviceAuthMethod = "None"
                sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                Return
            End If
            ' The case is chosen by the source's card type, and each case applies up to three
            ' checks in order: a version limit, IsCardEnabled for the device, and agreement with
            ' the target's card type. Hid and HidIClass sources need the target to be Hid or
            ' HidIClass, while every other listed type needs the target to be neither. A type not
            ' listed here passes unchanged.
            Select Case sourceAuth.AuthDataType
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    ' Mifare and Felica have no version limit of their own. Example: a Mifare
                    ' source on a device with Mifare "On" and a target of type Hid is still reset
                    ' to "None" by the check after this one.
                    If Not IsCardEnabled(oCanCard, "Mifare") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If Not IsCardEnabled(oCanCard, "Felica") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    ' Minor is compared as a whole number, so 3.2 (Minor 2) and 3.25 (Minor 25)
                    ' are the only versions rejected here; 3.1, 3.4 and 4.x go on to the device
                    ' check.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "Hid") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If (Not targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso _
                        Not targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    ' Rejects 3.0 to 3.3 and 3.25. For example, 3.4 and 4.1 continue, while 3.25
                    ' gives "None" even though its Minor is above 4. The next four card types use
                    ' the same limit.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "FcfCampus") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "FcfGeneral") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If

                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "Ssfc") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "MifarePid") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "LegicPid") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse _
                        targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    ' The HidIClass card type needs major version 4 or later; any 3.x version
                    ' resets the source.
                    If (oapVersion.Major < 4) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If Not IsCardEnabled(oCanCard, "HidiClass") Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
                    If (Not targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso _
                        Not targetAuth.AuthDataType.Equals(DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting()
                        Return
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Whether the device's loading option lists the card type as usable. V4.1 data holds the
    ''' Felica, Mifare and Hid switches ("On"/"Off") only; any other type counts as not usable.
    ''' </summary>
    Public Shared Function IsCardEnabled(ByVal oCanCard As DataObjectV41.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal cardType As String) As Boolean
        ' The comparison ignores case, so "on" and "ON" count as enabled, while a switch that is
        ' Nothing or any other text gives False. oCanCard is read only for the three listed types.
        Select Case cardType
            Case "Felica"
                Return String.Equals(oCanCard.Felica, "On", StringComparison.OrdinalIgnoreCase)
            Case "Mifare"
                Return String.Equals(oCanCard.Mifare, "On", StringComparison.OrdinalIgnoreCase)
            Case "Hid"
                Return String.Equals(oCanCard.Hid, "On", StringComparison.OrdinalIgnoreCase)
        End Select
        ' Any card type without a case above, including a cardType of Nothing, reaches this line
        ' and counts as not enabled.
        Return False
    End Function

End Class
End Namespace
