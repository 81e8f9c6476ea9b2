' Trims address entries, program keys, groups and authentication settings so that each keeps only
' the settings that fit its send mode, the enabled card types and a target OAP version
' (ExVersion). The Update methods edit their arguments in place. UpdateAbbr and UpdateProgramKey
' first take a Copy as backup, null every mode-specific sub-object, and then copy back from the
' backup only what the current SendMode needs. The two IsFaxAddress overloads decide which entries
' count as fax. UpdateGroup builds its fax number list in the same Int32-string form that
' UpdateProgramKey expects in its fax lists. clearSubObject nulls writable properties by
' reflection, and in UpdateProgramKey each call is followed by restoring chosen fields from the
' backup.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.Reflection

Namespace Utility
''' <summary>
''' Holds only Shared members and no fields, so every call works solely on the objects passed in.
''' </summary>
Public Class CVersionConvertUtility

    ''' <summary>
    ''' Keeps in an abbreviation entry only the address and fax sub-objects that its SendMode uses,
    ''' editing target in place. It needs target.SendConfiguration, its AddressInfo and
    ''' target.FaxConfiguration to be present. The oapVersion argument does not affect the result.
    ''' Any exception is rethrown to the caller, with whatever edits had already been made left in
    ''' place.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAbbr(ByVal target As CAbbr, ByVal oapVersion As ExVersion)
        Try
            ' The backup must be taken before anything is cleared, because every restore below
            ' reads from it; taking it later would restore Nothing.
            Dim backup As CAbbr = target.Copy()

            With target
                ' All ten address modes are nulled first so that only the one picked by the Select
                ' below survives; for example, a Fax entry that still carried an EmailMode loses
                ' it.
                .SendConfiguration.AddressInfo.AbbrNo = Nothing
                .SendConfiguration.AddressInfo.BoxMode = Nothing
                .SendConfiguration.AddressInfo.EmailMode = Nothing
                .SendConfiguration.AddressInfo.FaxMode = Nothing
                .SendConfiguration.AddressInfo.FtpServerMode = Nothing
                .SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                .SendConfiguration.AddressInfo.IfaxMode = Nothing
                .SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                .SendConfiguration.AddressInfo.SipFaxMode = Nothing
                .SendConfiguration.AddressInfo.SmbMode = Nothing

                .EnableCommunicationSetting = backup.EnableCommunicationSetting

                ' Fax sub-objects, notification and email info are dropped as well; only the
                ' fax-family cases below put any of them back, as results of Copy on the backup.
                .FaxConfiguration.FaxCommonMode = Nothing
                .FaxConfiguration.FaxSendMode = Nothing
                .FaxConfiguration.IfaxMode = Nothing
                .FaxConfiguration.NetworkFaxMode = Nothing
                .SendConfiguration.NotificationMode = Nothing
                .SendConfiguration.EmailInfo = Nothing

                ' A SendMode not listed here, or Nothing, matches no case, so every mode stays
                ' cleared. Example: SendMode "Ifax" restores IfaxMode plus the fax IfaxMode and
                ' FaxCommonMode, but not FaxSendMode.
                Select Case .SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        .SendConfiguration.AddressInfo.EmailMode = backup.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        .SendConfiguration.AddressInfo.SmbMode = backup.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        .SendConfiguration.AddressInfo.BoxMode = backup.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        .SendConfiguration.AddressInfo.IfaxMode = backup.SendConfiguration.AddressInfo.IfaxMode
                        ' Copy is called on the backup's fax sub-objects, so for the fax-family
                        ' modes these must exist in the backup, or the resulting exception reaches
                        ' the caller.
                        .FaxConfiguration.IfaxMode = backup.FaxConfiguration.IfaxMode.Copy()
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Fax"
                        .SendConfiguration.AddressInfo.FaxMode = backup.SendConfiguration.AddressInfo.FaxMode
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    Case "Ftp"
                        .SendConfiguration.AddressInfo.FtpServerMode = backup.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        .SendConfiguration.AddressInfo.SipFaxMode = backup.SendConfiguration.AddressInfo.SipFaxMode
                        .FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    Case "IPAddressFax"
                        .SendConfiguration.AddressInfo.IPAddressFaxMode = backup.SendConfiguration.AddressInfo.IPAddressFaxMode
                        .FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Abbr"
                        .SendConfiguration.AddressInfo.AbbrNo = backup.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        .SendConfiguration.AddressInfo.GroupAbbrNo = backup.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                        ' Do Nothing
                End Select

                ' These three fields end as Nothing on every path that completes, whatever the
                ' backup held.
                .EnableCommunicationSetting = Nothing
                .SendConfiguration.TargetAddressType = Nothing
                .SendConfiguration.SendGroup = Nothing
                ' InOutSide and NumberOfOriginal are removed only when a FaxCommonMode was
                ' restored above, which happens for the Ifax, Fax, SipFax and IPAddressFax modes.
                If (target.FaxConfiguration IsNot Nothing) AndAlso (target.FaxConfiguration.FaxCommonMode IsNot Nothing) Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If
            End With

        Catch ex As Exception
            ' The bare Throw passes the same exception on with its original stack trace.
            Throw
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Sets SendGroup on each group entry. From major version 3, every group gets "Send". Before
    ''' that, a group becomes "Fax" with Model "Monochrome" if any member is a fax address in
    ''' referAbbrList, and otherwise becomes "Scan" with its Model untouched.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateGroup(ByVal targetList As CGroupAbbrCollection, ByVal referAbbrList As CAbbrCollection, ByVal oapVersion As ExVersion)
        If (oapVersion.Major >= 3) Then
            For Each target As DataObjectV515s.Device.Address.CGroupAbbr In targetList
                target.SendGroup = "Send"
            Next
        Else
            ' Fax abbreviation numbers are stored as Convert.ToInt32(...).ToString(), which strips
            ' leading zeros, so AbbrNo "0012" becomes "12". A missing AbbrNo becomes "0", and a
            ' non-numeric one throws FormatException out of this method.
            Dim faxAbbrList As New Collections.Specialized.StringCollection()
            For Each abbr As CAbbr In referAbbrList
                If IsFaxAddress(abbr) Then
                    faxAbbrList.Add(Convert.ToInt32(abbr.AbbrNo).ToString())
                End If
            Next

            For Each groupAbbr As CGroupAbbr In targetList
                Dim hasFax As Boolean = False
                ' Group member numbers are compared as stored, without the same conversion, so a
                ' member listed as "0012" does not match "12". The search stops at the first fax
                ' member.
                For Each abbrNo As String In groupAbbr.AbbrNoList
                    If faxAbbrList.Contains(abbrNo) Then
                        hasFax = True
                        Exit For
                    End If
                Next
                If hasFax Then
                    groupAbbr.SendGroup = "Fax"
                    groupAbbr.Model = "Monochrome"
                Else
                    groupAbbr.SendGroup = "Scan"
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reduces a program key in place to the address, fax, notification, scan, print and job
    ''' settings that its SendMode and scan flag allow, then sets SendGroup by version. faxAbbrList
    ''' and faxGroupList must hold numbers in the Int32-string form that IsFaxAddress compares.
    ''' Unlike in UpdateAbbr, every exception is caught and dropped, so after a failure target keeps
    ''' the steps that had run and the caller receives no error.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateProgramKey(ByVal target As CProgramKey, ByVal faxAbbrList As Collections.Specialized.StringCollection, ByVal faxGroupList As Collections.Specialized.StringCollection, ByVal oapVersion As ExVersion, ByVal bSameDeviceSameOption As Boolean)
        Try
            ' All later restores read from this backup, so it must be taken before the clearing
            ' below.
            Dim backup As CProgramKey = target.Copy()

            With target
                .SendConfiguration.AddressInfo.AbbrNo = Nothing
                .SendConfiguration.AddressInfo.BoxMode = Nothing
                .SendConfiguration.AddressInfo.EmailMode = Nothing
                .SendConfiguration.AddressInfo.FaxMode = Nothing
                .SendConfiguration.AddressInfo.FtpServerMode = Nothing
                .SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                .SendConfiguration.AddressInfo.IfaxMode = Nothing
                .SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                .SendConfiguration.AddressInfo.SipFaxMode = Nothing
                .SendConfiguration.AddressInfo.SmbMode = Nothing

                ' The Boolean flags are written back as lowercase strings, so True becomes "true"
                ' and False becomes "false".
                .EnableCommunicationSetting = backup.IsEnableCommunicationSetting.ToString().ToLower()
                .EnableScanSetting = backup.IsEnableScanSetting.ToString().ToLower()

                .FaxConfiguration.FaxCommonMode = Nothing
                .FaxConfiguration.FaxSendMode = Nothing
                .FaxConfiguration.IfaxMode = Nothing
                .FaxConfiguration.NetworkFaxMode = Nothing
                .SendConfiguration.NotificationMode = Nothing
                .SendConfiguration.EmailInfo = Nothing

                ' Compared with UpdateAbbr, the Ifax, SipFax and IPAddressFax cases also restore
                ' FaxSendMode, and the Abbr and GroupAbbr cases restore fax settings when the
                ' referenced number is in the fax lists.
                Select Case .SendConfiguration.AddressInfo.SendMode

                    Case "Email"
                        .SendConfiguration.AddressInfo.EmailMode = backup.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        .SendConfiguration.AddressInfo.SmbMode = backup.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        .SendConfiguration.AddressInfo.BoxMode = backup.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        .SendConfiguration.AddressInfo.IfaxMode = backup.SendConfiguration.AddressInfo.IfaxMode
                        .FaxConfiguration.IfaxMode = backup.FaxConfiguration.IfaxMode.Copy()
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    Case "Fax"
                        .SendConfiguration.AddressInfo.FaxMode = backup.SendConfiguration.AddressInfo.FaxMode
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        'IF ProgramKey.IsEnableCommunicationSetting is true then do below action frm OAP4.0 or later
                        If (target.IsEnableCommunicationSetting) Then

                            .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "Ftp"
                        .SendConfiguration.AddressInfo.FtpServerMode = backup.SendConfiguration.AddressInfo.FtpServerMode
                    Case "SipFax"
                        .SendConfiguration.AddressInfo.SipFaxMode = backup.SendConfiguration.AddressInfo.SipFaxMode
                        .FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    Case "IPAddressFax"
                        .SendConfiguration.AddressInfo.IPAddressFaxMode = backup.SendConfiguration.AddressInfo.IPAddressFaxMode
                        .FaxConfiguration.NetworkFaxMode = backup.FaxConfiguration.NetworkFaxMode.Copy()
                        .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                        .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                    Case "Abbr"
                        .SendConfiguration.AddressInfo.AbbrNo = backup.SendConfiguration.AddressInfo.AbbrNo
                        ' IsFaxAddress reads the AbbrNo restored on the line above, which was
                        ' Nothing until then, so these two lines must stay in this order.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                            .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "GroupAbbr"
                        .SendConfiguration.AddressInfo.GroupAbbrNo = backup.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' As in the Abbr case, the GroupAbbrNo has to be restored first because
                        ' IsFaxAddress looks it up in faxGroupList.
                        If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                            .FaxConfiguration.FaxCommonMode = backup.FaxConfiguration.FaxCommonMode.Copy()
                            .FaxConfiguration.FaxSendMode = backup.FaxConfiguration.FaxSendMode.Copy()
                        End If
                    Case "None"
                        ' Do Nothing
                End Select

                'support upgrade high version DeviceSetting
                If ("true").Equals(backup.FaxConfiguration.FaxCommonMode.FaxCapability) Then
                    target.IsEnableCommunicationSetting = True
                End If
                'If IsEnableCommunicationSetting is true then do below action from OAP4.0 or later
                If target.IsEnableCommunicationSetting Then
                    ' NotificationMode is copied only if present, but EmailInfo has no such guard,
                    ' so the backup must hold one whenever communication is enabled.
                    If backup.SendConfiguration.NotificationMode IsNot Nothing Then .SendConfiguration.NotificationMode = backup.SendConfiguration.NotificationMode.Copy()
                    .SendConfiguration.EmailInfo = backup.SendConfiguration.EmailInfo.Copy()
                End If

                ' This runs for every mode that restored FaxCommonMode above, including Abbr and
                ' GroupAbbr entries found in the fax lists.
                If (target.FaxConfiguration IsNot Nothing) AndAlso (target.FaxConfiguration.FaxCommonMode IsNot Nothing) Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
                End If
                ' Scan settings survive only when bSameDeviceSameOption is True; otherwise the
                ' Else branch below drops the job, print and scan configurations.
                If bSameDeviceSameOption = False Then
                    target.IsEnableScanSetting = False
                End If

                ' Each block follows the same pattern: copy the sub-object from the backup, wipe
                ' its writable properties with clearSubObject, then copy back chosen fields from
                ' the backup. JobInfo keeps only JobName, ColorInfo keeps AutoInfo and Mode, and
                ' ImageAdjust keeps AutoExpo, BackGroundDensity, Brightness and MonochromeDensity.
                If target.IsEnableScanSetting Then
                    .JobCommonConfiguration = backup.JobCommonConfiguration.Copy()
                    clearSubObject(.JobCommonConfiguration.JobInfo)
                    .JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    .JobCommonConfiguration.JobInfo.JobName = backup.JobCommonConfiguration.JobInfo.JobName
                    'support upgrade high version DeviceSetting
                    clearSubObject(.JobCommonConfiguration.ColorInfo)
                    .JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                    .JobCommonConfiguration.ColorInfo.AutoInfo = backup.JobCommonConfiguration.ColorInfo.AutoInfo
                    .JobCommonConfiguration.ColorInfo.Mode = backup.JobCommonConfiguration.ColorInfo.Mode
                    clearSubObject(.JobCommonConfiguration.ImageAdjust)
                    .JobCommonConfiguration.ImageAdjust.AutoExpo = backup.JobCommonConfiguration.ImageAdjust.AutoExpo
                    .JobCommonConfiguration.ImageAdjust.BackGroundDensity = backup.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    .JobCommonConfiguration.ImageAdjust.Brightness = backup.JobCommonConfiguration.ImageAdjust.Brightness
                    .JobCommonConfiguration.ImageAdjust.MonochromeDensity = backup.JobCommonConfiguration.ImageAdjust.MonochromeDensity
                    'update scanConfiguration
                    .ScanConfiguration = backup.ScanConfiguration.Copy()
                    'IF sendMode is Fax() then not need scanConfig, just some settings Of scanConfiguration can be covered 
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then 'FAX
                        ' For a fax destination, the scan configuration is wiped and only the
                        ' fields below are copied back; for any other destination, the full backup
                        ' copy made above stays as it is.
                        clearSubObject(.ScanConfiguration)
                        .ScanConfiguration.NegPosReverse = Nothing
                        .ScanConfiguration.Mirror = Nothing
                        .ScanConfiguration.DuplexMode = backup.ScanConfiguration.DuplexMode
                        .ScanConfiguration.CoverAndDuplex = backup.ScanConfiguration.CoverAndDuplex
                        .ScanConfiguration.DividedReading = backup.ScanConfiguration.DividedReading
                        .ScanConfiguration.Thick = backup.ScanConfiguration.Thick
                        ' A Thick value of Nothing or empty is written as "false", so the result
                        ' always carries an explicit value; NoImageAreaErase below gets the same
                        ' default.
                        If (.ScanConfiguration.Thick Is Nothing) OrElse (.ScanConfiguration.Thick.Equals("")) Then
                            .ScanConfiguration.Thick = "false"
                        End If
                        .ScanConfiguration.NoImageAreaErase = backup.ScanConfiguration.NoImageAreaErase
                        If (.ScanConfiguration.NoImageAreaErase Is Nothing) OrElse ("".Equals(.ScanConfiguration.NoImageAreaErase)) Then
                            .ScanConfiguration.NoImageAreaErase = "false"
                        End If
                        .ScanConfiguration.DoneStamp = backup.ScanConfiguration.DoneStamp
                        ' Copy is called on OriginalOrientation, OriginalImage, OriginalSize and
                        ' the later sub-objects, so each must exist in the backup.
                        .ScanConfiguration.OriginalOrientation = backup.ScanConfiguration.OriginalOrientation.Copy()
                        .ScanConfiguration.OriginalImage = backup.ScanConfiguration.OriginalImage.Copy()
                        .ScanConfiguration.OriginalSize = backup.ScanConfiguration.OriginalSize.Copy()
                        ' With automatic size detection, the explicit size, code and feed
                        ' direction are dropped. A missing AutoInfo counts as not automatic.
                        If "true".Equals(.ScanConfiguration.OriginalSize.AutoInfo) Then
                            .ScanConfiguration.OriginalSize.Dimension = Nothing
                            .ScanConfiguration.OriginalSize.SizeCode = Nothing
                            .ScanConfiguration.OriginalSize.FeedDirection = Nothing
                        End If
                        .ScanConfiguration.SpecialOriginModeType = backup.ScanConfiguration.SpecialOriginModeType
                        .ScanConfiguration.Resolution = backup.ScanConfiguration.Resolution.Copy()
                        ' Resolution is kept as a whole, but its Dpi is removed.
                        .ScanConfiguration.Resolution.Dpi = Nothing
                        .ScanConfiguration.FileFormat = backup.ScanConfiguration.FileFormat
                        .ScanConfiguration.PdfMergeType = backup.ScanConfiguration.PdfMergeType
                        .ScanConfiguration.OutputPageMode = backup.ScanConfiguration.OutputPageMode
                        .ScanConfiguration.OriginalErase = backup.ScanConfiguration.OriginalErase.Copy()
                        .ScanConfiguration.Bind = backup.ScanConfiguration.Bind.Copy()
                        ' With automatic binding, direction, enable and value are dropped.
                        ' A missing AutoInfo counts as not automatic.
                        If "true".Equals(.ScanConfiguration.Bind.AutoInfo) Then
                            .ScanConfiguration.Bind.Direction = Nothing
                            .ScanConfiguration.Bind.Enable = Nothing
                            .ScanConfiguration.Bind.Value = Nothing
                        End If
                        .ScanConfiguration.BookCopy = backup.ScanConfiguration.BookCopy.Copy()
                    End If

                    'update PrintConfiguration
                    .PrintConfiguration = backup.PrintConfiguration.Copy()
                    ' The whole print configuration is wiped and only TextPrintInfo is rebuilt, so
                    ' every other print setting ends as Nothing whenever scan settings are kept.
                    clearSubObject(.PrintConfiguration)

                    .PrintConfiguration.TextPrintInfo = backup.PrintConfiguration.TextPrintInfo.Copy()
                    ' Within TextPrintInfo only the four stamps are restored, and every other
                    ' property stays cleared.
                    clearSubObject(.PrintConfiguration.TextPrintInfo)

                    .PrintConfiguration.TextPrintInfo.Stamp = backup.PrintConfiguration.TextPrintInfo.Stamp.Copy()
                    .PrintConfiguration.TextPrintInfo.DateStamp = backup.PrintConfiguration.TextPrintInfo.DateStamp.Copy()
                    .PrintConfiguration.TextPrintInfo.PageStamp = backup.PrintConfiguration.TextPrintInfo.PageStamp.Copy()
                    .PrintConfiguration.TextPrintInfo.HeaderFooterStamp = backup.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy()
                    ' A stamp that is disabled, blank or missing is reduced to a single Enable value of
                    ' "false". An enabled stamp keeps all of its copied settings.
                    If String.IsNullOrEmpty(.PrintConfiguration.TextPrintInfo.Stamp.Enable) OrElse (.PrintConfiguration.TextPrintInfo.Stamp.Enable.Equals("false")) Then
                        clearSubObject(.PrintConfiguration.TextPrintInfo.Stamp)
                        .PrintConfiguration.TextPrintInfo.Stamp.Enable = "false"
                    End If

                    ' Example: an Enable of Nothing or "" wipes DateStamp and sets Enable to
                    ' "false", while Enable "true" keeps every copied field.
                    If String.IsNullOrEmpty(.PrintConfiguration.TextPrintInfo.DateStamp.Enable) OrElse (.PrintConfiguration.TextPrintInfo.DateStamp.Enable.Equals("false")) Then
                        clearSubObject(.PrintConfiguration.TextPrintInfo.DateStamp)
                        .PrintConfiguration.TextPrintInfo.DateStamp.Enable = "false"
                    End If
                    If String.IsNullOrEmpty(.PrintConfiguration.TextPrintInfo.PageStamp.Enable) OrElse (.PrintConfiguration.TextPrintInfo.PageStamp.Enable.Equals("false")) Then
                        clearSubObject(.PrintConfiguration.TextPrintInfo.PageStamp)
                        .PrintConfiguration.TextPrintInfo.PageStamp.Enable = "false"
                    End If
                    ' HeaderFooterStamp uses "Off" rather than "false" as its disabled value, both
                    ' in the test and in the value written back.
                    If String.IsNullOrEmpty(.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse (.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off")) Then
                        clearSubObject(.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                        .PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                    End If
                    ' Numbering is dropped even when the stamps are kept.
                    .PrintConfiguration.TextPrintInfo.Numbering = Nothing
                Else
                    ' Without scan settings, the job, print and scan configurations are all
                    ' removed.
                    .JobCommonConfiguration = Nothing
                    .PrintConfiguration = Nothing
                    .ScanConfiguration = Nothing
                End If

                ' SendGroup follows the same version rule as UpdateGroup: "Send" from major
                ' version 3, otherwise "Fax" or "Scan" as decided by IsFaxAddress with the fax
                ' lists.
                If oapVersion.Major >= 3 Then
                    .SendConfiguration.SendGroup = "Send"
                Else
                    If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                        .SendConfiguration.SendGroup = "Fax"
                    Else
                        .SendConfiguration.SendGroup = "Scan"
                    End If
                End If
            End With
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Sets every public property that has both a getter and a setter to Nothing by reflection, so
    ''' nested objects are dropped rather than emptied. Objects whose direct base type is named
    ''' CollectionBase are left untouched. target must not be Nothing, because GetType is called on
    ''' it.
    ''' </summary>
    Private Shared Sub clearSubObject(ByVal target As Object)
        Dim t As Type = target.GetType()
        Dim pis As PropertyInfo() = t.GetProperties()
        ' Only the immediate base type is checked, so a class two levels below CollectionBase is
        ' still cleared.
        If t.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If

        For Each pi In pis
            If pi.CanRead AndAlso pi.CanWrite Then
                pi.SetValue(target, Nothing, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks target's readable and writable public properties, rewriting any String property equal
    ''' to "true" or "false" in any letter case to lowercase, and passing each other reference-type
    ''' property to a recursive call. Example: "TRUE" becomes "true" and "False" becomes "false",
    ''' while "yes" and "" stay as they are.
    ''' </summary>
    Private Shared Sub updateBooleanData(ByVal target As Object)

        Dim valueString As String
        Dim valueObject As Object
        Dim t As Type = target.GetType()
        Dim pis As PropertyInfo() = t.GetProperties()

        ' The CollectionBase check means items held in such collections are never visited.
        If t.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If
        Dim pi As PropertyInfo
        ' Any exception raised inside the loop, including one from GetType in a nested call, is
        ' absorbed here and ends the loop at this level.
        Try
            For Each pi In pis

                If pi.CanRead AndAlso pi.CanWrite Then
                    If (pi.PropertyType.Name.Equals("String")) Then
                        ' Convert.ToString turns Nothing into an empty string, so an unset
                        ' property passes the check below and is simply left alone.
                        valueObject = Convert.ToString(pi.GetValue(target, Nothing))
                        If (valueObject IsNot Nothing) Then
                            valueString = Convert.ToString(valueObject)
                            If (valueString.ToLower.Equals("false")) Then
                                valueString = "false"
                                pi.SetValue(target, valueString, Nothing)
                            ElseIf (valueString.ToLower.Equals("true")) Then
                                valueString = "true"
                                pi.SetValue(target, valueString, Nothing)
                            End If
                        End If
                    ElseIf (pi.PropertyType.IsValueType = False) Then
                        valueObject = pi.GetValue(target, Nothing)
                        updateBooleanData(valueObject)
                    End If
                End If

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Treats an abbreviation entry as fax when its SendMode is Fax, Ifax, SipFax or IPAddressFax.
    ''' A missing target, SendConfiguration, AddressInfo or SendMode gives False instead of an
    ''' exception.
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

        Dim sendMode As String = target.SendConfiguration.AddressInfo.SendMode
        Select Case sendMode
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
    ''' Applies the same test as the CAbbr overload, extended to program keys whose SendMode is Abbr
    ''' or GroupAbbr. These count as fax when their number, converted through
    ''' Convert.ToInt32(...).ToString(), is in faxAbbrList or faxGroupList. Example: AbbrNo "007" is
    ''' looked up as "7".
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As CProgramKey, ByVal faxAbbrList As Collections.Specialized.StringCollection, ByVal faxGroupList As Collections.Specialized.StringCollection) As Boolean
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

        Dim sendMode As String = target.SendConfiguration.AddressInfo.SendMode
        Select Case sendMode
            Case "Fax"
                Return True
            Case "Ifax"
                Return True
            Case "SipFax"
                Return True
            Case "IPAddressFax"
                Return True
            Case "Abbr"
                ' The lists are read only for the Abbr and GroupAbbr modes, so they may be Nothing
                ' for other modes. For these two modes they must be set, and a non-numeric number
                ' throws FormatException.
                If (faxAbbrList.Contains(Convert.ToInt32(target.SendConfiguration.AddressInfo.AbbrNo).ToString())) Then
                    Return True
                Else
                    Return False
                End If
            Case "GroupAbbr"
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
    ''' Only versions before 4.1 are changed: 5.0 and 4.1 return at once, while 4.0 and 3.x go on to
    ''' the check below.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV515s.Device.CAuthentication, ByVal oapVersion As ExVersion)
        If oapVersion.Major > 4 Then '' OAP5.0 or later
            Return
        End If
        If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then '' OAP4.1 or later
            Return
        End If
        ' Public user access is turned off when simple authentication is UserAuth, the auth type
        ' is not server based and tracking is not tied to authentication; any other combination is
        ' left as it is.
        If targetAuth.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth AndAlso
                Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer AndAlso
                Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso
                 targetAuth.AuthSetting.AuthMode.IsPublicUser Then
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False
        End If
    End Sub

    ''' <summary>
    ''' Brings sourceAuth's device authentication in line with targetAuth, the card types enabled in
    ''' oCanCard and the version, and writes only to sourceAuth. Turning a method off means setting
    ''' DeviceAuthMethod to "None" and replacing the card setting, and where needed the biometric
    ''' setting, with newly constructed objects before returning.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal sourceAuth As DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal oapVersion As ExVersion)
        ' When targetAuth uses no device authentication, both sourceAuth setting objects are
        ' reset, but sourceAuth.DeviceAuthMethod keeps its value.
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
            sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting()
            Return
        End If
        ' Example: target "CardAuth" with source "BiometricAuth" turns the source off entirely.
        ' The comparison uses String.Equals, and a Nothing DeviceAuthMethod on targetAuth throws.
        If targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) = False Then
            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
            sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting()
            sourceAuth.DeviceAuthMethod = "None"
            Return
        End If

        ' From here on both methods are equal, so only one kind of setting is kept: the biometric
        ' method drops the card settings, and the card method drops the biometric ones.
        If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
            ' An Au102 biometric device is kept only when the major version is 4, while other
            ' biometric device types are kept for any version.
            If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then ' model AU102
                If oapVersion.Major <> 4 Then
                    sourceAuth.DeviceAuthMethod = "None"
                    sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting()
                End If
                Return
            End If
        ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
            sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting()
            ' Card authentication needs at least version 3.1, because 2.x and 3.0 are turned off
            ' here and never reach the card type checks.
            If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                sourceAuth.DeviceAuthMethod = "None"
                sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                Return
            End If
            ' The branch is chosen by the source card type, and most branches then require the
            ' matching oCanCard flag and a target type outside the Hid family. Example: source
            ' Mifare with EnableMifare True and target Hid is turned off, while target Mifare
            ' keeps it.
            Select Case sourceAuth.AuthDataType
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare 'Add FeliCa card type
                    If Not oCanCard.EnableMifare Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                ' Felica follows the same rules as Mifare with its own EnableFelica flag, and
                ' neither has a version check beyond the 3.1 minimum.
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica 'Add FeliCa card type
                    If Not oCanCard.EnableFelica Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If

                ' Hid is refused for minor versions 2 and 25 of version 3. Unlike the other types,
                ' it also requires the target to be Hid or HidiClass.
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If ((oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableHid Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (Not targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso Not targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    'support upgrade high version DeviceSetting
                    If ((oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableFcfCampus Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            '' The cardType of Auth.xml is not the same with which of AdminSetting.xml.
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                ' FcfGeneral, Ssfc, MifarePid and LegicPid follow the same three checks as
                ' FcfCampus, each with its own oCanCard flag.
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    'support upgrade high version DeviceSetting
                    If ((oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableFcfGeneral Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            '' The cardType of Auth.xml is not the same with which of AdminSetting.xml.
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    'support upgrade high version DeviceSetting
                    If ((oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableSsfc Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            '' The cardType of Auth.xml is not the same with which of AdminSetting.xml.
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    'support upgrade high version DeviceSetting
                    If ((oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableMifarePid Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            '' The cardType of Auth.xml is not the same with which of AdminSetting.xml.
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    'support upgrade high version DeviceSetting
                    If ((oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25)) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableLegicPid Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            '' The cardType of Auth.xml is not the same with which of AdminSetting.xml.
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass
                    ' HidiClass needs major version 4 or later and, like Hid, a target of Hid or
                    ' HidiClass.
                    If oapVersion.Major < 4 Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    ElseIf Not oCanCard.EnableHidiClass Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                        Return
                    Else
                        If (Not targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) AndAlso Not targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass)) Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting()
                            Return
                        End If
                    End If
                ' A source type of None, or any type not listed, leaves the card settings as they
                ' are.
                Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                    'do nothing
                Case Else
                    'do nothing
            End Select
        End If
    End Sub

End Class

End Namespace
