' Prepares device data objects (address-book entries, groups, program keys and authentication
' settings) for a device whose OpenAPI version arrives as an ExVersion. The entry and program-key
' routines share one pattern: they snapshot the target with Copy, blank whole branches, then
' restore from the snapshot only the parts that fit the entry's SendMode and the version.
' IsFaxAddress makes the fax-or-scan split that UpdateGroup and UpdateProgramKey use to pick
' SendGroup and to decide how much scan data survives. clearSubObject does the blanking of nested
' objects by reflection. UpdateAuthDeviceSetting reads its target argument but writes to its
' source argument, dropping card or biometric data that the target's method, the version or the
' enabled card types cannot take.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels


Namespace Utility
''' <summary>
''' All members are Shared and the class has no fields, so nothing carries over from one call to the
''' next and each method works only on the objects passed to it, changing them in place.
''' </summary>
Public Class CVersionConvertUtility
    ''' <summary>
    ''' Reduces an address-book entry to the send settings of its own SendMode. Every per-mode
    ''' address block, the fax configuration branches, notification and e-mail info are blanked, and
    ''' then the one block that matches SendMode is copied back from a snapshot. Example: an entry
    ''' with SendMode "Fax" leaves with only AddressInfo.FaxMode, plus FaxCommonMode and FaxSendMode
    ''' taken from the snapshot, while EmailMode, SmbMode and the other blocks stay Nothing.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAbbr(ByVal target As CAbbr, ByVal oapVersion As ExVersion)
        Try
            ' The snapshot must be taken before anything is blanked, because every restore in the
            ' Select below reads from it rather than from target.
            Dim tmpAbbr As CAbbr = target.Copy

            'AddressInfo 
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


            'CFaxConfiguration 
            target.EnableCommunicationSetting = tmpAbbr.EnableCommunicationSetting
            ' FaxConfiguration and SendConfiguration.AddressInfo are dereferenced without checks,
            ' so an entry lacking either raises an exception that the Catch below rethrows to the
            ' caller.
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing

            'SendConfiguration 
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing

            ' SendMode itself is never blanked, so the Select reads the entry's own mode. "None"
            ' and any value not listed restore nothing and leave every per-mode block Nothing. The
            ' fax-type modes also restore FaxCommonMode plus the branch they need: Fax takes
            ' FaxSendMode, SipFax and IPAddressFax take NetworkFaxMode, and Ifax takes IfaxMode.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = tmpAbbr.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = tmpAbbr.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = tmpAbbr.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = tmpAbbr.SendConfiguration.AddressInfo.IfaxMode

                    ' For Ifax entries the snapshot must carry IfaxMode and FaxCommonMode; a
                    ' missing one raises an exception, which ends the update and reaches the caller.
                    target.FaxConfiguration.IfaxMode = tmpAbbr.FaxConfiguration.IfaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = tmpAbbr.FaxConfiguration.FaxCommonMode.Copy
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = tmpAbbr.SendConfiguration.AddressInfo.FaxMode

                    target.FaxConfiguration.FaxCommonMode = tmpAbbr.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = tmpAbbr.FaxConfiguration.FaxSendMode.Copy
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = tmpAbbr.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = tmpAbbr.SendConfiguration.AddressInfo.SipFaxMode

                    target.FaxConfiguration.NetworkFaxMode = tmpAbbr.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = tmpAbbr.FaxConfiguration.FaxCommonMode.Copy
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = tmpAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode

                    target.FaxConfiguration.NetworkFaxMode = tmpAbbr.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = tmpAbbr.FaxConfiguration.FaxCommonMode.Copy
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = tmpAbbr.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = tmpAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"

            End Select

            ' These three fields are cleared after the restore and never refilled, so no entry
            ' leaves this method with EnableCommunicationSetting, TargetAddressType or SendGroup
            ' set.
            target.EnableCommunicationSetting = Nothing
            target.SendConfiguration.TargetAddressType = Nothing
            target.SendConfiguration.SendGroup = Nothing

            ' FaxCommonMode is present here only when a fax-type mode restored it. InOutSide and
            ' NumberOfOriginal are then dropped from the restored copy, while its other fields
            ' stay.
            If Not target.FaxConfiguration Is Nothing AndAlso _
                Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If


        Catch ex As Exception
            ' Throw without an argument passes the original exception, with its stack trace, on to
            ' the caller.
            Throw
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Sets SendGroup on each group abbreviation. From major version 3 on, every group becomes
    ''' "Send" and referAbbrList is not consulted. Below 3, a group becomes "Fax", with Model forced
    ''' to "Monochrome", when at least one of its members is a fax-type entry in referAbbrList, and
    ''' "Scan" otherwise.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateGroup(ByVal targetList As CGroupAbbrCollection, ByVal referAbbrList As CAbbrCollection, ByVal oapVersion As ExVersion)
        If oapVersion.Major >= 3 Then
            For Each target As CGroupAbbr In targetList
                target.SendGroup = "Send"
            Next
            Return
        End If

        ' Numbers are stored in canonical integer form: an AbbrNo of "007" becomes 7 and then "7".
        ' Group members are compared as stored, so a member listed as "007" would not match. A
        ' non-numeric AbbrNo makes Convert.ToInt32 throw, and this method does not catch it.
        Dim faxAbbrNoList As New System.Collections.Specialized.StringCollection
        For Each abbr As CAbbr In referAbbrList
            If IsFaxAddress(abbr) Then
                faxAbbrNoList.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
            End If
        Next

        For Each target As CGroupAbbr In targetList
            Dim hasFax As Boolean = False
            ' The scan stops at the first fax member, since one is enough to make the whole group
            ' a fax group. Example: members "3" and "7", with only "7" in the fax list, set hasFax
            ' on the second pass.
            For Each abbrNo As String In target.AbbrNoList
                If faxAbbrNoList.Contains(abbrNo) Then
                    hasFax = True
                    Exit For
                End If
            Next
            If hasFax Then
                target.SendGroup = "Fax"
                ' Model is set only for fax groups; a scan group keeps whatever Model it already
                ' had.
                target.Model = "Monochrome"
            Else
                target.SendGroup = "Scan"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Trims a program key to what the device version and option set accept. Like UpdateAbbr, it
    ''' snapshots the key, blanks the address and fax blocks, and restores them by SendMode. It then
    ''' decides whether notification, job, scan and print settings survive, and sets SendGroup.
    ''' faxAbbrList and faxGroupList hold canonical abbreviation and group numbers that IsFaxAddress
    ''' uses to tell whether an Abbr or GroupAbbr key dials a fax. An exception from any step is
    ''' caught here and not passed on, so the key keeps the changes made up to that point.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateProgramKey(ByVal target As CProgramKey, ByVal faxAbbrList As System.Collections.Specialized.StringCollection, ByVal faxGroupList As System.Collections.Specialized.StringCollection, ByVal oapVersion As ExVersion, ByVal bSameDeviceSameOption As Boolean)
        Try
            Dim tmpPk As CProgramKey = target.Copy

            'AddressInfo 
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

            ' The Boolean flags are written back as lowercase text: True gives "True" and then
            ' "true". Because they are read from the snapshot, these strings reflect the flags as
            ' the key arrived, before the changes made further down.
            target.EnableCommunicationSetting = tmpPk.IsEnableCommunicationSetting.ToString.ToLower
            target.EnableScanSetting = tmpPk.IsEnableScanSetting.ToString.ToLower
            

            'CFaxConfiguration 
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing

            'SendConfiguration 
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing

            ' Compared with UpdateAbbr, the Ifax, SipFax and IPAddressFax modes also restore
            ' FaxSendMode here. Abbr and GroupAbbr keys get FaxCommonMode and FaxSendMode back
            ' when their number appears in the caller's fax lists.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = tmpPk.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = tmpPk.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = tmpPk.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = tmpPk.SendConfiguration.AddressInfo.IfaxMode

                    target.FaxConfiguration.IfaxMode = tmpPk.FaxConfiguration.IfaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = tmpPk.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = tmpPk.FaxConfiguration.FaxSendMode.Copy
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = tmpPk.SendConfiguration.AddressInfo.FaxMode

                    target.FaxConfiguration.FaxCommonMode = tmpPk.FaxConfiguration.FaxCommonMode.Copy
                    ' A plain Fax key keeps FaxSendMode only when communication settings are
                    ' already enabled at this point. The FaxCapability check below runs later and
                    ' does not change this choice.
                    If target.IsEnableCommunicationSetting Then
                        target.FaxConfiguration.FaxSendMode = tmpPk.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = tmpPk.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = tmpPk.SendConfiguration.AddressInfo.SipFaxMode

                    target.FaxConfiguration.NetworkFaxMode = tmpPk.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = tmpPk.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = tmpPk.FaxConfiguration.FaxSendMode.Copy
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = tmpPk.SendConfiguration.AddressInfo.IPAddressFaxMode

                    target.FaxConfiguration.NetworkFaxMode = tmpPk.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = tmpPk.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = tmpPk.FaxConfiguration.FaxSendMode.Copy
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = tmpPk.SendConfiguration.AddressInfo.AbbrNo
                    ' AbbrNo was restored on the line above, and IsFaxAddress reads it from
                    ' target, so this order must be kept. The same holds for GroupAbbrNo in the
                    ' next case.
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.FaxConfiguration.FaxCommonMode = tmpPk.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = tmpPk.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = tmpPk.SendConfiguration.AddressInfo.GroupAbbrNo
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        target.FaxConfiguration.FaxCommonMode = tmpPk.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = tmpPk.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "None"

            End Select

            ' A snapshot FaxCapability of exactly "true" turns communication settings on, even
            ' when the key had them off. The snapshot must carry FaxConfiguration.FaxCommonMode
            ' here; otherwise the exception ends the update.
            If "true".Equals(tmpPk.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                target.IsEnableCommunicationSetting = True
            End If

            ' NotificationMode and EmailInfo were blanked earlier and come back only when
            ' communication settings end up enabled, either from the key itself or through
            ' FaxCapability above.
            If target.IsEnableCommunicationSetting Then
                target.SendConfiguration.NotificationMode = tmpPk.SendConfiguration.NotificationMode.Copy
                target.SendConfiguration.EmailInfo = tmpPk.SendConfiguration.EmailInfo.Copy
            End If

            If Not target.FaxConfiguration Is Nothing AndAlso _
                Not target.FaxConfiguration.FaxCommonMode Is Nothing Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If

            ' When bSameDeviceSameOption is False, the scan flag is forced off, so the Else branch
            ' below removes the job, print and scan configurations whatever the key held.
            If Not bSameDeviceSameOption Then
                target.IsEnableScanSetting = False
            End If

            If target.IsEnableScanSetting Then
                target.JobCommonConfiguration = tmpPk.JobCommonConfiguration.Copy
                ' Each nested block follows the same pattern: take the snapshot's copy, blank
                ' every writable property with clearSubObject, then copy back a short list of
                ' fields. From JobInfo only JobName survives, and from ColorInfo only AutoInfo and
                ' Mode.
                clearSubObject(target.JobCommonConfiguration.JobInfo)
                target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                target.JobCommonConfiguration.JobInfo.JobName = tmpPk.JobCommonConfiguration.JobInfo.JobName
                clearSubObject(target.JobCommonConfiguration.ColorInfo)
                target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                target.JobCommonConfiguration.ColorInfo.AutoInfo = tmpPk.JobCommonConfiguration.ColorInfo.AutoInfo
                target.JobCommonConfiguration.ColorInfo.Mode = tmpPk.JobCommonConfiguration.ColorInfo.Mode

                ' Of the image adjustments, only AutoExpo, BackGroundDensity, Brightness and
                ' MonochromeDensity are kept.
                clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                target.JobCommonConfiguration.ImageAdjust.AutoExpo = tmpPk.JobCommonConfiguration.ImageAdjust.AutoExpo
                target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = tmpPk.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                target.JobCommonConfiguration.ImageAdjust.Brightness = tmpPk.JobCommonConfiguration.ImageAdjust.Brightness
                target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = tmpPk.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                ' Keys that do not send to a fax keep the snapshot's whole ScanConfiguration. For
                ' fax keys it is blanked and refilled with the fields listed in this block, so any
                ' scan setting not named here is lost for them.
                target.ScanConfiguration = tmpPk.ScanConfiguration.Copy
                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    clearSubObject(target.ScanConfiguration)
                    target.ScanConfiguration.NegPosReverse = Nothing
                    target.ScanConfiguration.Mirror = Nothing
                    target.ScanConfiguration.DuplexMode = tmpPk.ScanConfiguration.DuplexMode
                    target.ScanConfiguration.CoverAndDuplex = tmpPk.ScanConfiguration.CoverAndDuplex
                    target.ScanConfiguration.DividedReading = tmpPk.ScanConfiguration.DividedReading
                    target.ScanConfiguration.Thick = tmpPk.ScanConfiguration.Thick
                    ' A missing or empty Thick becomes the explicit text "false", and
                    ' NoImageAreaErase below gets the same default. Neither field is left empty
                    ' for a fax key.
                    If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                        target.ScanConfiguration.Thick = "false"
                    End If
                    target.ScanConfiguration.NoImageAreaErase = tmpPk.ScanConfiguration.NoImageAreaErase
                    If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                        target.ScanConfiguration.NoImageAreaErase = "false"
                    End If
                    target.ScanConfiguration.DoneStamp = tmpPk.ScanConfiguration.DoneStamp
                    target.ScanConfiguration.OriginalOrientation = tmpPk.ScanConfiguration.OriginalOrientation.Copy()
                    target.ScanConfiguration.OriginalImage = tmpPk.ScanConfiguration.OriginalImage.Copy()
                    target.ScanConfiguration.OriginalSize = tmpPk.ScanConfiguration.OriginalSize.Copy()
                    ' When the original size is automatic, the explicit Dimension, SizeCode and
                    ' FeedDirection are dropped. Bind below is handled the same way through its
                    ' own AutoInfo.
                    If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                        target.ScanConfiguration.OriginalSize.Dimension = Nothing
                        target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                        target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                    End If
                    target.ScanConfiguration.SpecialOriginModeType = tmpPk.ScanConfiguration.SpecialOriginModeType
                    target.ScanConfiguration.Resolution = tmpPk.ScanConfiguration.Resolution.Copy()
                    ' Within this branch, Resolution is kept but its Dpi value is removed.
                    target.ScanConfiguration.Resolution.Dpi = Nothing
                    target.ScanConfiguration.FileFormat = tmpPk.ScanConfiguration.FileFormat
                    target.ScanConfiguration.PdfMergeType = tmpPk.ScanConfiguration.PdfMergeType
                    target.ScanConfiguration.OutputPageMode = tmpPk.ScanConfiguration.OutputPageMode
                    target.ScanConfiguration.OriginalErase = tmpPk.ScanConfiguration.OriginalErase.Copy
                    target.ScanConfiguration.Bind = tmpPk.ScanConfiguration.Bind.Copy
                    If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                        target.ScanConfiguration.Bind.Direction = Nothing
                        target.ScanConfiguration.Bind.Enable = Nothing
                        target.ScanConfiguration.Bind.Value = Nothing
                    End If
                    target.ScanConfiguration.BookCopy = tmpPk.ScanConfiguration.BookCopy.Copy
                End If

                'CTextPrintInfo 
                target.PrintConfiguration = tmpPk.PrintConfiguration.Copy
                clearSubObject(target.PrintConfiguration)
                target.PrintConfiguration.TextPrintInfo = tmpPk.PrintConfiguration.TextPrintInfo.Copy
                clearSubObject(target.PrintConfiguration.TextPrintInfo)
                target.PrintConfiguration.TextPrintInfo.Stamp = tmpPk.PrintConfiguration.TextPrintInfo.Stamp.Copy
                target.PrintConfiguration.TextPrintInfo.DateStamp = tmpPk.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                target.PrintConfiguration.TextPrintInfo.PageStamp = tmpPk.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = tmpPk.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                ' A stamp whose Enable is missing, empty or exactly "false" is blanked and given
                ' Enable "false", so the disabled state is explicit, while an enabled stamp keeps
                ' its full copy. The comparison is case-sensitive, so "False" does not match and
                ' that stamp is kept as copied. HeaderFooterStamp uses "Off" where the others use
                ' "false".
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
                target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            Else
                ' Without scan settings, the key carries no job, print or scan configuration at
                ' all.
                target.JobCommonConfiguration = Nothing
                target.PrintConfiguration = Nothing
                target.ScanConfiguration = Nothing
            End If


            ' SendGroup follows the same version rule as UpdateGroup: "Send" from major version 3
            ' on, otherwise "Fax" or "Scan" according to IsFaxAddress.
            If oapVersion.Major >= 3 Then
                target.SendConfiguration.SendGroup = "Send"
            Else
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
    ''' Sets every public property that can be both read and written to Nothing through reflection.
    ''' It acts on the given object only, so nested objects are replaced, not walked. Objects whose
    ''' direct base type is named CollectionBase are left untouched, so collections keep their
    ''' items. target must not be Nothing, since GetType is called on it. Callers use this to start
    ''' from an empty object and then copy back chosen fields.
    ''' </summary>
    Private Shared Sub clearSubObject(ByVal target As Object)
        Dim targetType As Type = target.GetType
        Dim properties As System.Reflection.PropertyInfo() = targetType.GetProperties
        If targetType.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If
        For Each item As System.Reflection.PropertyInfo In properties
            If item.CanRead AndAlso item.CanWrite Then
                item.SetValue(target, Nothing, Nothing)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Walks an object graph by reflection and rewrites any string property whose value is "true"
    ''' or "false", in any letter case, to the lowercase form; for example "TRUE" becomes "true".
    ''' Other strings are left as they are. Properties of a reference type other than String are
    ''' followed recursively when they are not Nothing, and value-type properties are skipped. As in
    ''' clearSubObject, objects deriving directly from CollectionBase are not entered.
    ''' </summary>
    Private Shared Sub updateBooleanData(ByVal target As Object)
        Dim targetType As Type = target.GetType
        Dim properties As System.Reflection.PropertyInfo() = targetType.GetProperties
        If targetType.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If

        ' An exception raised while reading or writing a property stops the walk at that point
        ' without reaching the caller. Properties already rewritten keep their new values.
        Try
            For Each item As System.Reflection.PropertyInfo In properties
                If item.CanRead AndAlso item.CanWrite Then
                    If item.PropertyType.Name.Equals("String") Then
                        Dim value As Object = Convert.ToString(item.GetValue(target, Nothing))
                        'Boolean data validate
                        If Not value Is Nothing Then
                            Dim s As String = Convert.ToString(value)
                            If s.ToLower.Equals("false") Then
                                s = "false"
                                item.SetValue(target, s, Nothing)
                            ElseIf s.ToLower.Equals("true") Then
                                s = "true"
                                item.SetValue(target, s, Nothing)
                            End If
                        End If
                    ElseIf Not (item.PropertyType.IsValueType) Then
                        Dim value As Object = item.GetValue(target, Nothing)
                        If Not value Is Nothing Then
                            updateBooleanData(value)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
       
    End Sub




    ''' <summary>
    ''' Reports whether an address-book entry sends through one of the four fax-type modes: Fax,
    ''' Ifax, SipFax or IPAddressFax. A missing target, SendConfiguration, AddressInfo or SendMode
    ''' gives False instead of an exception. Every other mode also gives False, including Abbr and
    ''' GroupAbbr.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CAbbr) As Boolean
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
    ''' Applies the same test to a program key and adds indirect addresses: an Abbr or GroupAbbr key
    ''' counts as fax when its number, in canonical integer form, is in faxAbbrList or faxGroupList.
    ''' Example: AbbrNo "012" becomes 12 and then "12", which must appear in faxAbbrList in exactly
    ''' that form. A missing number converts to 0 and is looked up as "0", and a non-numeric one
    ''' throws. The lists are read only for these two modes.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CProgramKey, ByVal faxAbbrList As System.Collections.Specialized.StringCollection, ByVal faxGroupList As System.Collections.Specialized.StringCollection) As Boolean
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
    ''' Adjusts authentication only for major versions up to 3 and for 4.0; version 4.1 and later,
    ''' and every major above 4, return unchanged. Example: 4.0 falls through both checks, 4.2 stops
    ''' at the second, and 5.0 stops at the first.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuth(ByVal targetAuth As CAuthentication, ByVal oapVersion As ExVersion)
        If oapVersion.Major > 4 Then
            Return
        End If
        If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then
            Return
        End If

        ' The public-user flag is turned off only when all four conditions hold: simple
        ' authentication through MiddleServer, an auth type that is not server-based, no tracking
        ' with authentication, and the public user currently allowed. Every other combination is
        ' kept as it is.
        If targetAuth.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer AndAlso
            Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer AndAlso
            Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso
            targetAuth.AuthSetting.AuthMode.IsPublicUser Then
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
        End If
    End Sub

    ''' <summary>
    ''' Decides which device authentication data in sourceAuth can stay by comparing it with
    ''' targetAuth, the card types enabled in oCanCard, and the version. It writes only to
    ''' sourceAuth. Dropping data means replacing CardAuthSetting or BiometricAuthSetting with new
    ''' objects and, in most branches, setting DeviceAuthMethod to "None". The checks run from
    ''' coarse to fine, and each earlier Return ends the method.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV64s.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As CAuthDeviceSetting, ByVal sourceAuth As CAuthDeviceSetting, ByVal oapVersion As ExVersion)
        '/* Modify Authentication *//
        '/*Clear all card auth data if No Auth
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            ' Both auth blocks are replaced here, but sourceAuth.DeviceAuthMethod is left as it
            ' was.
            sourceAuth.CardAuthSetting = New CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
            Return
        End If

        '/*If Auth are not equal, Clear all card auth data
        If Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
            sourceAuth.CardAuthSetting = New CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
            ' When the methods differ, the source method is reset as well, so sourceAuth leaves
            ' with no device authentication at all.
            sourceAuth.DeviceAuthMethod = "None"
            Return
        End If

        ' For biometric auth, the card data is always dropped. With an Au102 device type on the
        ' target, the biometric data is kept only for major version 4. Any other device type skips
        ' the card checks and leaves the biometric data as it is.
        If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
            sourceAuth.CardAuthSetting = New CCardAuthSetting
            If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                If Not oapVersion.Major = 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
                End If
                Return
            End If
        ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
            sourceAuth.BiometricAuthSetting = New CBiometricAuthSetting
            ' Card auth needs version 3.1 or later: a major below 3, or exactly 3.0, drops it.
            ' Example: 2.5 and 3.0 are dropped, while 3.1 continues to the per-card checks.
            If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                sourceAuth.DeviceAuthMethod = "None"
                sourceAuth.CardAuthSetting = New CCardAuthSetting
                Return
            End If

            ' The card type stored in sourceAuth is checked against the version, its enable flag
            ' in oCanCard, and the target's card type.
            Select Case sourceAuth.AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                    If oCanCard.EnableMifare = False Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        ' A MIFARE source does not carry over to a target set to HID or HidiCLASS,
                        ' while any other target type keeps it. The FeliCa, FcfCampus, FcfGeneral,
                        ' Ssfc, MifarePid and LegicPid cases apply the same rule.
                        If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                    If oCanCard.EnableFelica = False Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HID
                    ' HID is dropped on exactly 3.2 and 3.25, because Minor is compared as a whole
                    ' number. Otherwise HID survives only when it is enabled and the target is HID
                    ' or HidiCLASS, the reverse of the target rule for the card types above.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableHid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    ' These card types need minor 4 or above within major 3, and 3.25 is excluded:
                    ' 3.3 and 3.25 drop them, while 3.4 and 3.10 go on to the flag check. Majors
                    ' other than 3 skip this test and go straight to the enable flag.
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableFcfCampus = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableFcfGeneral = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableSsfc = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else

                        If oCanCard.EnableMifarePid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If

                    End If

                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableLegicPid = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If

                    End If

                Case CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS
                    ' HidiCLASS requires major 4 or later and, like HID, is kept only when the
                    ' target is HID or HidiCLASS.
                    If oapVersion.Major < 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableHidiClass = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HID) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidiCLASS) Then
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    ' Multiple requires major 4 or later and its enable flag, and it is kept only
                    ' when the target's type is also Multiple.
                    If oapVersion.Major < 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If oCanCard.EnableMultiple = False Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        Else
                            If (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Or (targetAuth.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                            Else
                                sourceAuth.DeviceAuthMethod = "None"
                                sourceAuth.CardAuthSetting = New CCardAuthSetting
                            End If
                        End If

                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    ' Android requires major 6 or later and its enable flag; the target's card
                    ' type is not consulted.
                    If oapVersion.Major < 6 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New CCardAuthSetting
                    Else
                        If Not oCanCard.EnableAndroid Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New CCardAuthSetting
                        End If

                    End If
                ' Card types not listed above keep their data and method unchanged.
                Case Else
            End Select
        End If
    End Sub

   
End Class
End Namespace
