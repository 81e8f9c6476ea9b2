' Converts address-book abbr entries, destination groups, program keys and authentication settings
' so they fit a device whose OAP version (an ExVersion with Major and Minor parts) the caller
' supplies. Each Update method changes the object it is given in place. The abbr and program-key
' updaters first take a Copy as a snapshot, blank the send and fax sub-settings, then copy back
' only the parts that match the entry's SendMode. IsFaxAddress decides whether a destination is a
' fax, both for those updaters and for the SendGroup rules. Fax number lists must hold numbers
' normalized through Convert.ToInt32(...).ToString, the same form UpdateGroup builds.
' clearSubObject blanks an object by reflection so that a program key keeps only a chosen subset
' of the properties copied from its snapshot.
Imports System.Reflection
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace Utility
''' <summary>
''' Holds only Shared members and no fields, so nothing carries over from one call to the next and
''' each call works only on its arguments.
''' </summary>
Public Class CVersionConvertUtility

    ''' <summary>
    ''' Update abbr object
    ''' </summary>
    ''' <param name="target">The abbr object</param>
    ''' <param name="oapVersion">OAP version</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAbbr(ByVal target As DataObjectV55.Device.Address.CAbbr, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        ' Trims an abbr entry to the settings its SendMode needs. Optional parts of
        ' SendConfiguration and FaxConfiguration are nulled, then the one matching address mode is
        ' restored, plus the fax sub-settings for fax-type modes. For example, SendMode "Fax" gets
        ' back FaxMode, FaxCommonMode and FaxSendMode, while IfaxMode and NetworkFaxMode stay
        ' Nothing.
        Try
            ' The snapshot must be taken before anything is nulled, because every restore in the
            ' Select Case below reads from it and not from target.
            Dim original As DataObjectV55.Device.Address.CAbbr = target.Copy()

            ' Blank every address mode so that, after the Select Case, at most one of them is set.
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

            target.EnableCommunicationSetting = original.EnableCommunicationSetting
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing
            ' SendMode itself is never cleared, so it still holds the entry's mode here. "None"
            ' and any value not listed leave every address mode Nothing. Fax sub-objects are
            ' restored through their Copy method, while address-mode values are assigned directly.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = original.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = original.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = original.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = original.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = original.FaxConfiguration.IfaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = original.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = original.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = original.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = original.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = original.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = original.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = original.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = original.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"

            End Select

            ' These three values are always Nothing when the method returns, whatever the mode.
            target.EnableCommunicationSetting = Nothing
            target.SendConfiguration.TargetAddressType = Nothing
            target.SendConfiguration.SendGroup = Nothing

            ' FaxCommonMode is non-Nothing here only when a fax-type case restored it, so non-fax
            ' entries skip this step. For fax entries, InOutSide and NumberOfOriginal are dropped
            ' while the rest of the common mode is kept.
            If (target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing) Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Update the destination group lower versions of base on refer abbr list
    ''' </summary>
    ''' <param name="targetList">the target group list to update</param>
    ''' <param name="referAbbrList">the refer abbr list which is update before</param>
    ''' <param name="oapVersion">OAP version</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateGroup(ByVal targetList As DataObjectV55.Device.Address.CGroupAbbrCollection, _
                                      ByVal referAbbrList As DataObjectV55.Device.Address.CAbbrCollection, _
                                      ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)

        ' From Major 3 on, every group is marked "Send" and no fax check is made. For example, 3.0
        ' and 4.1 both return here, while 2.x goes on to the fax test.
        If oapVersion.Major >= 3 Then
            For Each group As DataObjectV55.Device.Address.CGroupAbbr In targetList
                group.SendGroup = "Send"
            Next
            Return
        End If

        ' Fax abbr numbers are stored as Convert.ToInt32(...).ToString, so "007" is stored as "7".
        ' A group entry matches only if it is written the same way, because AbbrNoList entries are
        ' compared as raw strings.
        Dim bIsFax As Boolean
        Dim faxAbbrList As New Specialized.StringCollection
        For Each abbr As DataObjectV55.Device.Address.CAbbr In referAbbrList
            If IsFaxAddress(abbr) Then
                ' A Nothing AbbrNo converts to 0 and is stored as "0". A non-numeric number
                ' throws, and this method has no Try, so the exception reaches the caller.
                faxAbbrList.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
            End If
        Next

        ' A group counts as fax as soon as one member number is in faxAbbrList, and Exit For stops
        ' the scan at the first hit. A group with an empty AbbrNoList is marked "Scan".
        For Each group As DataObjectV55.Device.Address.CGroupAbbr In targetList
            bIsFax = False
            For Each abbrNo As String In group.AbbrNoList
                If faxAbbrList.Contains(abbrNo) Then
                    bIsFax = True
                    Exit For
                End If
            Next

            ' Fax groups get SendGroup "Fax" and Model "Monochrome". Other groups get "Scan" and
            ' keep their Model.
            If bIsFax Then
                group.SendGroup = "Fax"
                group.Model = "Monochrome"
            Else
                group.SendGroup = "Scan"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Update program key object
    ''' </summary>
    ''' <param name="target">The program key object</param>
    ''' <param name="oapVersion">OAP version</param>
    ''' <param name="faxAbbrList">the numbers of the fax abbr destinations</param>
    ''' <param name="faxGroupList">the numbers of the fax group destinations</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateProgramKey(ByVal target As DataObjectV55.Device.Address.CProgramKey, _
                                  ByVal faxAbbrList As Collections.Specialized.StringCollection, _
                                  ByVal faxGroupList As Collections.Specialized.StringCollection, _
                                  ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion, _
                                  ByVal bSameDeviceSameOption As Boolean)
        ' Program-key counterpart of UpdateAbbr. Besides address and fax modes, it decides whether
        ' notification, e-mail, job, scan and print settings survive. faxAbbrList and faxGroupList
        ' hold the normalized numbers of fax abbr entries and fax groups; they are used when a key
        ' points at an "Abbr" or "GroupAbbr" destination. When bSameDeviceSameOption is false, all
        ' job, scan and print sections are dropped.
        Try
            ' Every later restore reads this snapshot, including the job, scan and print sections
            ' rebuilt further down.
            Dim original As DataObjectV55.Device.Address.CProgramKey = target.Copy()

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

            ' The snapshot's Boolean flags are written back as lowercase text, so True becomes
            ' "true" and False becomes "false".
            target.EnableCommunicationSetting = original.IsEnableCommunicationSetting.ToString.ToLower
            target.EnableScanSetting = original.IsEnableScanSetting.ToString.ToLower
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing
            ' This differs from UpdateAbbr in three ways. Ifax, SipFax and IPAddressFax also keep
            ' FaxSendMode. "Fax" keeps FaxSendMode only when communication settings are already
            ' enabled. "Abbr" and "GroupAbbr" keep FaxCommonMode and FaxSendMode when the
            ' referenced number is in the fax lists.
            Select Case target.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode = original.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode = original.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode = original.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode = original.SendConfiguration.AddressInfo.IfaxMode
                    target.FaxConfiguration.IfaxMode = original.FaxConfiguration.IfaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode = original.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                    ' This reads the flag as it stands before the FaxCapability rule further down
                    ' can switch it on.
                    If target.IsEnableCommunicationSetting Then
                        target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode = original.SendConfiguration.AddressInfo.FtpServerMode
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode = original.SendConfiguration.AddressInfo.SipFaxMode
                    target.FaxConfiguration.NetworkFaxMode = original.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode = original.SendConfiguration.AddressInfo.IPAddressFaxMode
                    target.FaxConfiguration.NetworkFaxMode = original.FaxConfiguration.NetworkFaxMode.Copy
                    target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                    target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                Case "Abbr"
                    target.SendConfiguration.AddressInfo.AbbrNo = original.SendConfiguration.AddressInfo.AbbrNo
                    ' IsFaxAddress reads target's AbbrNo, which the line above has just restored,
                    ' so that restore has to come first; the same holds for GroupAbbrNo below.
                    If (IsFaxAddress(target, faxAbbrList, faxGroupList)) Then
                        target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "GroupAbbr"
                    target.SendConfiguration.AddressInfo.GroupAbbrNo = original.SendConfiguration.AddressInfo.GroupAbbrNo
                    If (IsFaxAddress(target, faxAbbrList, faxGroupList)) Then
                        target.FaxConfiguration.FaxCommonMode = original.FaxConfiguration.FaxCommonMode.Copy
                        target.FaxConfiguration.FaxSendMode = original.FaxConfiguration.FaxSendMode.Copy
                    End If
                Case "None"

            End Select

            ' A snapshot whose FaxCommonMode reports FaxCapability as exactly "true" forces
            ' communication settings on. That in turn keeps NotificationMode and EmailInfo in the
            ' next step.
            If (("true").Equals(original.FaxConfiguration.FaxCommonMode.FaxCapability)) Then
                target.IsEnableCommunicationSetting = True
            End If

            ' Notification and e-mail info come back only when communication is enabled. Otherwise
            ' they stay Nothing from the blanking above.
            If (target.IsEnableCommunicationSetting) Then
                target.SendConfiguration.NotificationMode = original.SendConfiguration.NotificationMode.Copy
                target.SendConfiguration.EmailInfo = original.SendConfiguration.EmailInfo.Copy
            End If

            ' This is the same trimming as in UpdateAbbr. It runs after all fax restores, so it
            ' also applies to modes restored for Abbr and GroupAbbr keys.
            If (target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing) Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                target.FaxConfiguration.FaxCommonMode.NumberOfOriginal = Nothing
            End If

            ' Scan-side settings are dropped unless the caller reports the same device with the
            ' same options, whatever the snapshot's scan flag says.
            If Not bSameDeviceSameOption Then
                target.IsEnableScanSetting = False
            End If

            ' Each section follows the same pattern: copy it whole from the snapshot, clear its
            ' writable properties with clearSubObject, then copy back a fixed list of values from
            ' the snapshot. Any property left off that list ends up Nothing. To keep another
            ' setting, add its line after the matching clearSubObject call.
            If target.IsEnableScanSetting Then
                target.JobCommonConfiguration = original.JobCommonConfiguration.Copy()
                ' JobInfo keeps only JobName from the snapshot.
                clearSubObject(target.JobCommonConfiguration.JobInfo)
                target.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                target.JobCommonConfiguration.JobInfo.JobName = original.JobCommonConfiguration.JobInfo.JobName

                ' ColorInfo keeps AutoInfo and Mode. ImageAdjust, below, keeps AutoExpo,
                ' BackGroundDensity, Brightness and MonochromeDensity.
                clearSubObject(target.JobCommonConfiguration.ColorInfo)
                target.JobCommonConfiguration.ColorInfo.GlossMode = Nothing
                target.JobCommonConfiguration.ColorInfo.AutoInfo = original.JobCommonConfiguration.ColorInfo.AutoInfo
                target.JobCommonConfiguration.ColorInfo.Mode = original.JobCommonConfiguration.ColorInfo.Mode

                clearSubObject(target.JobCommonConfiguration.ImageAdjust)
                target.JobCommonConfiguration.ImageAdjust.AutoExpo = original.JobCommonConfiguration.ImageAdjust.AutoExpo
                target.JobCommonConfiguration.ImageAdjust.BackGroundDensity = original.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                target.JobCommonConfiguration.ImageAdjust.Brightness = original.JobCommonConfiguration.ImageAdjust.Brightness
                target.JobCommonConfiguration.ImageAdjust.MonochromeDensity = original.JobCommonConfiguration.ImageAdjust.MonochromeDensity

                ' The whole ScanConfiguration is copied. A non-fax key keeps it as copied, while a
                ' fax key has it cleared and rebuilt from the list below.
                target.ScanConfiguration = original.ScanConfiguration.Copy()
                If IsFaxAddress(target, faxAbbrList, faxGroupList) Then
                    clearSubObject(target.ScanConfiguration)
                    target.ScanConfiguration.NegPosReverse = Nothing
                    target.ScanConfiguration.Mirror = Nothing
                    target.ScanConfiguration.DuplexMode = original.ScanConfiguration.DuplexMode
                    target.ScanConfiguration.CoverAndDuplex = original.ScanConfiguration.CoverAndDuplex
                    target.ScanConfiguration.DividedReading = original.ScanConfiguration.DividedReading
                    target.ScanConfiguration.Thick = original.ScanConfiguration.Thick
                    ' An empty or missing Thick becomes "false", and NoImageAreaErase gets the
                    ' same default below, so both always carry a value for fax keys.
                    If target.ScanConfiguration.Thick Is Nothing OrElse target.ScanConfiguration.Thick.Equals("") Then
                        target.ScanConfiguration.Thick = "false"
                    End If
                    target.ScanConfiguration.NoImageAreaErase = original.ScanConfiguration.NoImageAreaErase
                    If target.ScanConfiguration.NoImageAreaErase Is Nothing OrElse "".Equals(target.ScanConfiguration.NoImageAreaErase) Then
                        target.ScanConfiguration.NoImageAreaErase = "false"
                    End If
                    target.ScanConfiguration.DoneStamp = original.ScanConfiguration.DoneStamp
                    target.ScanConfiguration.OriginalOrientation = original.ScanConfiguration.OriginalOrientation.Copy
                    target.ScanConfiguration.OriginalImage = original.ScanConfiguration.OriginalImage.Copy
                    target.ScanConfiguration.OriginalSize = original.ScanConfiguration.OriginalSize.Copy
                    ' When OriginalSize.AutoInfo is exactly "true", Dimension, SizeCode and
                    ' FeedDirection are dropped. Any other value keeps them as copied.
                    If "true".Equals(target.ScanConfiguration.OriginalSize.AutoInfo) Then
                        target.ScanConfiguration.OriginalSize.Dimension = Nothing
                        target.ScanConfiguration.OriginalSize.SizeCode = Nothing
                        target.ScanConfiguration.OriginalSize.FeedDirection = Nothing
                    End If
                    target.ScanConfiguration.SpecialOriginModeType = original.ScanConfiguration.SpecialOriginModeType
                    target.ScanConfiguration.Resolution = original.ScanConfiguration.Resolution.Copy
                    ' Resolution is kept, but without its Dpi.
                    target.ScanConfiguration.Resolution.Dpi = Nothing
                    target.ScanConfiguration.FileFormat = original.ScanConfiguration.FileFormat
                    target.ScanConfiguration.PdfMergeType = original.ScanConfiguration.PdfMergeType
                    target.ScanConfiguration.OutputPageMode = original.ScanConfiguration.OutputPageMode
                    target.ScanConfiguration.OriginalErase = original.ScanConfiguration.OriginalErase.Copy()

                    target.ScanConfiguration.Bind = original.ScanConfiguration.Bind.Copy

                    ' Bind follows the same AutoInfo rule as OriginalSize: "true" drops Direction,
                    ' Enable and Value.
                    If "true".Equals(target.ScanConfiguration.Bind.AutoInfo) Then
                        target.ScanConfiguration.Bind.Direction = Nothing
                        target.ScanConfiguration.Bind.Enable = Nothing
                        target.ScanConfiguration.Bind.Value = Nothing
                    End If

                    target.ScanConfiguration.BookCopy = original.ScanConfiguration.BookCopy.Copy
                End If

                ' PrintConfiguration is cleared entirely and only TextPrintInfo is restored.
                ' Inside it, the four stamps are restored, and Numbering is dropped at the end.
                target.PrintConfiguration = original.PrintConfiguration.Copy
                clearSubObject(target.PrintConfiguration)

                target.PrintConfiguration.TextPrintInfo = original.PrintConfiguration.TextPrintInfo.Copy
                clearSubObject(target.PrintConfiguration.TextPrintInfo)
                target.PrintConfiguration.TextPrintInfo.Stamp = original.PrintConfiguration.TextPrintInfo.Stamp.Copy
                target.PrintConfiguration.TextPrintInfo.DateStamp = original.PrintConfiguration.TextPrintInfo.DateStamp.Copy
                target.PrintConfiguration.TextPrintInfo.PageStamp = original.PrintConfiguration.TextPrintInfo.PageStamp.Copy
                target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp = original.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Copy

                ' A disabled stamp is reduced to just its Enable flag, so no leftover stamp
                ' details remain. Disabled means Enable is Nothing, empty or "false".
                ' IsNullOrEmpty is tested first, so Equals never runs on Nothing. Any other value,
                ' such as "true", keeps the whole copied stamp.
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
                ' HeaderFooterStamp uses "Off" instead of "false" both to detect and to mark the
                ' disabled state.
                If String.IsNullOrEmpty(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable) OrElse target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable.Equals("Off") Then
                    clearSubObject(target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp)
                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                End If

                target.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            Else
                ' Without scan settings, the job, print and scan sections are all removed.
                target.JobCommonConfiguration = Nothing
                target.PrintConfiguration = Nothing
                target.ScanConfiguration = Nothing
            End If
            ' The SendGroup rule mirrors UpdateGroup: from Major 3 on it is always "Send".
            If oapVersion.Major >= 3 Then
                target.SendConfiguration.SendGroup = "Send"
            Else
                ' Below version 3 the fax test decides. For example, with SendMode "Abbr" and
                ' AbbrNo "007", Convert.ToInt32 gives 7, so the key is "Fax" if faxAbbrList holds
                ' "7" and "Scan" otherwise.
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
    ''' Sets every public property of target that has both a getter and a setter to Nothing, and
    ''' leaves read-only properties alone. Objects whose base type is named CollectionBase are
    ''' skipped whole. target must not be Nothing, since GetType is called on it.
    ''' </summary>
    Private Shared Sub clearSubObject(ByVal target As Object)
        Dim type As System.Type = target.GetType()
        Dim infos As PropertyInfo() = type.GetProperties()
        ' Only the immediate base type's name is compared, so a class two levels below
        ' CollectionBase is still cleared.
        If Not type.BaseType.Name.Equals("CollectionBase") Then
            For Each info As PropertyInfo In infos
                If (info.CanRead AndAlso info.CanWrite) Then
                    info.SetValue(target, Nothing, Nothing)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Walks target's public read/write properties by reflection. String values equal to "true" or
    ''' "false" in any letter case are rewritten in lowercase, so "TRUE" becomes "true" and "False"
    ''' becomes "false". Other reference-type properties are walked recursively, so nested objects
    ''' are normalized as well, except those whose base type is named CollectionBase.
    ''' </summary>
    Private Shared Sub updateBooleanData(ByVal target As Object)
        Dim type As System.Type = target.GetType()
        Dim infos As PropertyInfo() = type.GetProperties()
        If Not type.BaseType.Name.Equals("CollectionBase") Then
            Try
                For Each info As PropertyInfo In infos
                    If (info.CanRead AndAlso info.CanWrite) Then
                        If (info.PropertyType.Name.Equals("String")) Then
                            ' Convert.ToString turns Nothing into an empty string, so obValue is
                            ' never Nothing here, and empty values match neither literal and stay
                            ' as they are.
                            Dim obValue As Object = Convert.ToString(info.GetValue(target, Nothing))
                            If obValue IsNot Nothing Then
                                Dim value As String = Convert.ToString(obValue)
                                If value.ToLower.Equals("false") Then
                                    value = "false"
                                    info.SetValue(target, value, Nothing)
                                ElseIf value.ToLower.Equals("true") Then
                                    value = "true"
                                    info.SetValue(target, value, Nothing)
                                End If
                            End If

                        ElseIf Not info.PropertyType.IsValueType Then
                            ' Strings are handled above, so this branch recurses only into
                            ' non-string reference types. Value-type properties such as Boolean or
                            ' Integer are skipped.
                            Dim obValue As Object = info.GetValue(target, Nothing)
                            updateBooleanData(obValue)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' check if destination address is fax
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As DataObjectV55.Device.Address.CAbbr) As Boolean

        ' Each Nothing check returns False instead of throwing, so a partly built entry counts as
        ' non-fax.
        If target Is Nothing Then Return False
        If target.SendConfiguration Is Nothing Then Return False
        If target.SendConfiguration.AddressInfo Is Nothing Then Return False
        If target.SendConfiguration.AddressInfo.SendMode Is Nothing Then Return False

        ' The four fax-type modes return True. Every other SendMode returns False, including
        ' "Abbr" and "GroupAbbr", because an entry pointing at another entry is not resolved here.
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
    ''' Program-key version of the fax test. It accepts the same four direct fax modes. An "Abbr" or
    ''' "GroupAbbr" key counts as fax when its number, normalized through
    ''' Convert.ToInt32(...).ToString, is in faxAbbrList or faxGroupList respectively.
    ''' </summary>
    Public Shared Function IsFaxAddress(ByVal target As DataObjectV55.Device.Address.CProgramKey, ByVal faxAbbrList As Collections.Specialized.StringCollection, ByVal faxGroupList As Collections.Specialized.StringCollection) As Boolean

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
                ' For example, AbbrNo "0012" becomes "12", and a Nothing number becomes "0". For
                ' these two modes the matching list must not be Nothing, and a non-numeric number
                ' makes Convert.ToInt32 throw.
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
    ''' Changes targetAuth in place for older versions and returns nothing.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAuth(ByVal targetAuth As DataObjectV55.Device.CAuthentication, ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        ' Changes apply only below version 4.1. Major above 4 returns, and Major 4 returns once
        ' Minor is 1 or more, so 4.0, 3.x and lower go on.
        If oapVersion.Major > 4 Then Return
        If oapVersion.Major = 4 AndAlso oapVersion.Minor >= 1 Then Return

        'userauth convert
        If targetAuth.AuthSetting.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
        Not targetAuth.AuthSetting.AuthMode.IsAuthTypeServer AndAlso Not targetAuth.AuthSetting.IsTrackWithAuthentication AndAlso targetAuth.AuthSetting.AuthMode.IsPublicUser Then

            ' This fires only for simple user authentication that is not server-based and not
            ' tracked with authentication. In that case the public-user option is switched off;
            ' every other combination is left as is.
            targetAuth.AuthSetting.AuthMode.IsPublicUser = False

        End If
    End Sub

    ''' <summary>
    ''' Adjusts sourceAuth's device authentication to what targetAuth, the card types enabled in
    ''' oCanCard and the OAP version accept. Only sourceAuth is written. Turning a setting off
    ''' always means DeviceAuthMethod "None" plus a fresh CCardAuthSetting. The settings object for
    ''' the method not in use is also replaced with a new empty one. There are three top-level
    ''' cases: the target uses "None", the two use different methods, or both use the same method.
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub UpdateAuthDeviceSetting(ByVal oCanCard As DataObjectV55.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType, ByVal targetAuth As Permanent.CAuthDeviceSetting, ByVal sourceAuth As Permanent.CAuthDeviceSetting, _
                                        ByVal oapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion)
        ' When the target method is "None", both settings objects on the source are reset, but the
        ' source's DeviceAuthMethod is not changed here.
        If targetAuth.DeviceAuthMethod.Equals("None") Then
            sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
            sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting
        Else
            ' Different methods turn the source off entirely, for example source "CardAuth"
            ' against target "BiometricAuth".
            If Not targetAuth.DeviceAuthMethod.Equals(sourceAuth.DeviceAuthMethod) Then
                sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting
                sourceAuth.DeviceAuthMethod = "None"
            Else
                ' For biometric authentication, card settings are reset. When the target's device
                ' type is "Au102", the source is kept only on Major 4; any other Major turns it
                ' off.
                If targetAuth.DeviceAuthMethod.Equals("BiometricAuth") Then
                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                    If targetAuth.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                        If oapVersion.Major <> 4 Then
                            sourceAuth.DeviceAuthMethod = "None"
                            sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting
                        End If
                    End If
                ElseIf targetAuth.DeviceAuthMethod.Equals("CardAuth") Then
                    sourceAuth.BiometricAuthSetting = New Permanent.Parameter.CBiometricAuthSetting
                    ' Card authentication needs at least 3.1. Major below 3 or exactly 3.0 turns
                    ' it off, while 3.1 goes on to the card-type checks.
                    If oapVersion.Major < 3 OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 0) Then
                        sourceAuth.DeviceAuthMethod = "None"
                        sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                    Else
                        ' The case is chosen by the source's card type. Within each case the
                        ' checks run in order: first the version, then whether oCanCard enables
                        ' that type, then compatibility with the target's card type. A type not
                        ' listed here is left unchanged.
                        Select Case sourceAuth.AuthDataType
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                ' Mifare and Felica have no version limit beyond 3.1. They are
                                ' turned off when their flag in oCanCard is off or when the target
                                ' uses Hid or HIDiClass cards.
                                If Not oCanCard.EnableMifare Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If

                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                If Not oCanCard.EnableFelica Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If

                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                ' Hid is refused on 3.2 and 3.25. Otherwise it is kept only when
                                ' it is enabled and the target also uses Hid or HIDiClass; any
                                ' other target type turns it off.
                                If (oapVersion.Major = 3 AndAlso oapVersion.Minor = 2) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableHid Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    '' nothing change
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                ' This version rule is shared with FcfGeneral, SSFC, MifarePid and
                                ' LegicPid. It refuses minors 1 to 3 and 25 of Major 3, since
                                ' Major below 3 and 3.0 were already turned off above. For
                                ' example, 3.4 with the card enabled and a Mifare target keeps the
                                ' setting, while a Hid target turns it off.
                                If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableFcfCampus Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableFcfGeneral Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                                If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableSsfc Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableMifarePid Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                If (oapVersion.Major = 3 AndAlso oapVersion.Minor < 4) OrElse (oapVersion.Major = 3 AndAlso oapVersion.Minor = 25) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableLegicPid Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass
                                ' HIDiClass needs Major 4 or more and its oCanCard flag. Like Hid,
                                ' it is kept only when the target uses Hid or HIDiClass.
                                If oapVersion.Major < 4 Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableHidiClass Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass) Then
                                    '' nothing change
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                ' Multiple needs Major 4 or more and its oCanCard flag, and it is
                                ' kept only when the target type is Multiple too.
                                If oapVersion.Major < 4 Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableMultiple Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) OrElse targetAuth.AuthDataType.Equals(Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple) Then
                                    '' nothing change
                                Else
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                                ' Android needs Major 6 or more and the Android flag in oCanCard.
                                ' The target's card type is not checked for it.
                                If oapVersion.Major < 6 Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                ElseIf Not oCanCard.EnableAndroid Then
                                    sourceAuth.DeviceAuthMethod = "None"
                                    sourceAuth.CardAuthSetting = New Permanent.Parameter.CCardAuthSetting
                                End If
                            Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare, Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare, Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare, _
                                Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        End Select
                    End If
                End If
            End If
        End If
    End Sub
End Class
End Namespace
