' Converts between device Network/AndroidPanel XML and the V613 data objects, and turns
' external-certificate XML into certificate info objects. GetPermanentSettingAndroidPanelMessage
' writes a Network fragment containing the Pswc/Enable and AndroidPanel elements that
' SetDeviceNetworkSetting_AndroidPanel looks up when reading. For certificates,
' SetExternalCertificateInfo splits a message into one XML string per ExternalCertificateInfo
' element. It hands each string to SetExternalCertificate and adds each filled object to the
' caller's list. SetExternalCertificateDetails adds the subject address from a separate message,
' and ConvertGMTDateTime shifts a certificate date by a device time-zone setting and the local
' machine's UTC offset. Every parser here calls XmlDocument.LoadXml outside any Try, so malformed
' XML reaches the caller as an exception.
Imports System
Imports System.Xml
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66S
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV61

Namespace Utility
    Public Partial Class CMessageUtility

#Region "v6.1 SDK MessageUtility"

        ''' <summary>
        ''' Builds the fragment as plain text with no XML declaration or namespace, in a fixed
        ''' order: Pswc first, then AndroidPanel with nine value elements followed by KeyboardLink
        ''' and AddressLink. AndroidPanel, KeyboardLink and AddressLink must all be non-null, or the
        ''' property reads throw NullReferenceException.
        ''' </summary>
        Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As DataObjectV613.Device.AdminSetting.Network.CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
            Dim oSb As New StringBuilder

            'Android Panel
            oSb.Append("<Network>")
            ' PswcEnable is inserted exactly as passed, while every AndroidPanel value goes
            ' through ToSafeHtml, so the caller must supply text that can sit inside an XML
            ' element as it is.
            oSb.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
            oSb.Append("<AndroidPanel>")
            oSb.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
            oSb.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
            oSb.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
            oSb.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
            oSb.Append(String.Format("<RemoteKeyboard>{0}</RemoteKeyboard>", ToSafeHtml(AndroidPanel.RemoteKeyboard)))
            oSb.Append(String.Format("<ConnectConfirmationScreen>{0}</ConnectConfirmationScreen>", ToSafeHtml(AndroidPanel.ConnectConfirmationScreen)))
            oSb.Append(String.Format("<AddressBookCollaboration>{0}</AddressBookCollaboration>", ToSafeHtml(AndroidPanel.AddressBookCollaboration)))
            oSb.Append(String.Format("<ScanToAndroid>{0}</ScanToAndroid>", ToSafeHtml(AndroidPanel.ScanToAndroid)))
            oSb.Append(String.Format("<PreferredBootMode>{0}</PreferredBootMode>", ToSafeHtml(AndroidPanel.PreferredBootMode)))

            'Android panel NFC
            oSb.Append("<KeyboardLink>")
            ' KeyboardLink and AddressLink share one child layout (Connectionlimit, Nfc,
            ' BluetoothLe); only the sub-object that supplies the values differs.
            oSb.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.KeyboardLink.Connectionlimit)))
            oSb.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.KeyboardLink.Nfc)))
            oSb.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.KeyboardLink.BluetoothLe)))
            oSb.Append("</KeyboardLink>")
            oSb.Append("<AddressLink>")
            oSb.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.AddressLink.Connectionlimit)))
            oSb.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.AddressLink.Nfc)))
            oSb.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.AddressLink.BluetoothLe)))
            oSb.Append("</AddressLink>")

            oSb.Append("</AndroidPanel>")
            oSb.Append("</Network>")

            Return oSb.ToString
        End Function

        ''' <summary>
        ''' Fills DeviceNetworkSetting from a Network message. Malformed XML throws to the caller,
        ''' because nothing here catches; a missing Pswc/Enable element returns False. Returns True
        ''' when there is no AndroidPanel element, leaving AndroidPanel unchanged.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim oDoc As XmlDocument
            Dim nsm As XmlNamespaceManager

            'XML Load
            oDoc = New XmlDocument
            oDoc.LoadXml(xmlMessage)

            ' Matches the first Pswc/Enable anywhere in the document. PswcEnable is stored before
            ' the AndroidPanel lookup, so it is updated even when the method later returns True
            ' with no panel or False on a null deserialization result.
            Dim pswcEnableNode As System.Xml.XmlNode = oDoc.SelectSingleNode("//Pswc/Enable")
            If (pswcEnableNode Is Nothing) Then
                Return False
            End If
            DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText
            nsm = New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            ' Only the first AndroidPanel element in document order is used; the match can be at
            ' any depth.
            Dim AndroidPanelNode As XmlNode = oDoc.SelectSingleNode("//AndroidPanel")

            'DeviceNetworkSetting_AndroidPanel
            If AndroidPanelNode IsNot Nothing Then
                ' XmlSerializer maps the element given in OuterXml onto CAndroidPanel. A root name
                ' or shape that the serializer's mapping does not accept throws
                ' InvalidOperationException, which nothing here catches.
                Dim oSerializer As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CAndroidPanel))
                Dim oTmp As Object = oSerializer.Deserialize(New System.IO.StringReader(AndroidPanelNode.OuterXml))

                If oTmp IsNot Nothing Then
                    ' Replaces the whole AndroidPanel object rather than merging fields, so any
                    ' property absent from the XML takes the value a freshly constructed
                    ' CAndroidPanel gives it.
                    DeviceNetworkSetting.AndroidPanel = CType(oTmp, DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CAndroidPanel)
                    Return True
                Else
                    Return False
                End If
            Else : Return True
            End If

        End Function

#Region "Set External Certificate"


        ''' <summary>
        ''' Returns True and adds nothing when the message has no ExternalCertificateInfo elements.
        ''' Stops at the first certificate that fails to parse and returns False; objects added for
        ''' earlier certificates stay in the list. An exception inside the Try is caught, and the
        ''' function then ends with no Return, which gives the Boolean default False.
        ''' </summary>
        Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef oExternalCertificateInfoList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.CExternalCertificateInfoList, ByVal sType As String, ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Dim oDoc As XmlDocument
            Dim nsm As XmlNamespaceManager
            Dim oExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo = Nothing

            'XML Load
            oDoc = New XmlDocument
            oDoc.LoadXml(xmlMessage)
            nsm = New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            Try
                Dim oExternalCertificateInfoNode As XmlNodeList = oDoc.SelectNodes("//ExternalCertificateInfo")

                If oExternalCertificateInfoNode Is Nothing Then
                    Return False
                End If

                For Each exinfoNode As XmlNode In oExternalCertificateInfoNode
                    ' A new object is created for each element, so list entries never share state.
                    oExternalCertificateInfo = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
                    ' Only this element's OuterXml is passed on, so SetExternalCertificate parses
                    ' a document holding one certificate. This keeps its "//" paths from picking
                    ' up fields that belong to another certificate in the same message.
                    If Not SetExternalCertificate(exinfoNode.OuterXml, MessageNamespace, oExternalCertificateInfo, sType, DateTimeSetting) Then
                        Return False
                    End If
                    oExternalCertificateInfoList.Add(oExternalCertificateInfo)
                Next
                Return True

            Catch ex As Exception
                Dim XmlNode As XmlNode = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Fills ExternalCertificateInfo from the first ExternalCertificateInfo element in
        ''' xmlMessage. If that element is absent, nothing is written and True is returned. CertId
        ''' is required: without it the .Value access throws, the Catch swallows the exception, and
        ''' the function ends without a Return, so the result is False with only CertType already
        ''' set.
        ''' </summary>
        Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo, ByVal sType As String, ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Dim oDoc As XmlDocument
            Dim nsm As XmlNamespaceManager

            'XML Load
            oDoc = New XmlDocument
            oDoc.LoadXml(xmlMessage)
            nsm = New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            Try

                Dim oExternalCertificateInfoNode As XmlNode = oDoc.SelectSingleNode("//ExternalCertificateInfo")

                If oExternalCertificateInfoNode IsNot Nothing Then

                    ' CertType comes from the caller rather than from the XML, and it is assigned
                    ' before any field lookup can fail.
                    ExternalCertificateInfo.CertType = sType
                    ExternalCertificateInfo.CertId = oDoc.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value

                    ' An absent Issuer or Subject, or an element with no text, has no text() node,
                    ' so the field falls back to an empty string.
                    If (oDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.Issuer = oDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                    Else
                        ExternalCertificateInfo.Issuer = ""
                    End If

                    If (oDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.Subject = oDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                    Else
                        ExternalCertificateInfo.Subject = ""
                    End If

                    ' The ValidStart and ValidEnd paths omit the ExternalCertificateInfo prefix
                    ' and match anywhere in the document, which here is the single certificate
                    ' handed in. A missing Year, Month or Day becomes an empty string, while a
                    ' missing Hour, Minute or Second becomes "0", so a date given without a time
                    ' reads as midnight.
                    If (oDoc.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidStart.Year = oDoc.SelectSingleNode("//ValidStart/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Year = ""
                    End If

                    If (oDoc.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidStart.Month = oDoc.SelectSingleNode("//ValidStart/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Month = ""
                    End If

                    If (oDoc.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidStart.Day = oDoc.SelectSingleNode("//ValidStart/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Day = ""
                    End If

                    If (oDoc.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidStart.Hour = oDoc.SelectSingleNode("//ValidStart/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Hour = "0"
                    End If

                    If (oDoc.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidStart.Minute = oDoc.SelectSingleNode("//ValidStart/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Minute = "0"
                    End If

                    If (oDoc.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidStart.Second = oDoc.SelectSingleNode("//ValidStart/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Second = "0"
                    End If


                    ' ValidEnd follows the same defaults as ValidStart: empty strings for date
                    ' parts and "0" for time parts.
                    If (oDoc.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidEnd.Year = oDoc.SelectSingleNode("//ValidEnd/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Year = ""
                    End If

                    If (oDoc.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidEnd.Month = oDoc.SelectSingleNode("//ValidEnd/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Month = ""
                    End If

                    If (oDoc.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidEnd.Day = oDoc.SelectSingleNode("//ValidEnd/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Day = ""
                    End If

                    If (oDoc.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidEnd.Hour = oDoc.SelectSingleNode("//ValidEnd/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Hour = "0"
                    End If

                    If (oDoc.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidEnd.Minute = oDoc.SelectSingleNode("//ValidEnd/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Minute = "0"
                    End If

                    If (oDoc.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing) Then
                        ExternalCertificateInfo.ValidEnd.Second = oDoc.SelectSingleNode("//ValidEnd/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Second = "0"
                    End If

                End If
                Return True


            Catch ex As Exception
                Dim XmlNode As XmlNode = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Rewrites a certificate date by turning the device-setting offset into decimal hours and
        ''' applying it, then applying the local machine's UTC offset. Returns True with no change
        ''' when GmtDirection is neither EAST nor WEST (compared case-insensitively). Returns False
        ''' with no change when any part fails to convert to a valid DateTime, for example an empty
        ''' Year.
        ''' </summary>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CValidDate, ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Dim currentDateTime As DateTime = New DateTime
            Dim GMTTimezoneCalc As String = String.Empty
            Dim dtzzz As String
            Dim sDate As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CValidDate = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CValidDate
            Dim MinuteZone As String = String.Empty
            Dim HourZone As String = String.Empty

            Try
                Dim dt As DateTime = Now
                ' The "zzz" format gives the local offset as a sign, two-digit hours, a colon and
                ' minutes, for example "+09:30" or "-05:00".
                dtzzz = String.Format("{0:zzz}", dt)
                Dim dateSplt() As String = dtzzz.Split(":"c)

                ' The minute text becomes a decimal fraction of an hour, so replacing ":" with "."
                ' later yields a number. For example, "+09:30" becomes "+09:5" and then 9.5,
                ' "+05:45" becomes "+05:75" and then 5.75, and "+01:00" is left as it is and
                ' parses to 1.
                If dateSplt(1) = "30" Then
                    dateSplt(1) = "5"
                    dtzzz = dateSplt(0) + ":" + dateSplt(1)
                ElseIf dateSplt(1) = "45" Then
                    dateSplt(1) = "75"
                    dtzzz = dateSplt(0) + ":" + dateSplt(1)
                ElseIf dateSplt(1) = "15" Then
                    dateSplt(1) = "25"
                    dtzzz = dateSplt(0) + ":" + dateSplt(1)
                End If

                ' ExternalCertificateDate is reassigned only at the end, after every step has
                ' succeeded; if an exception occurs, the parameter keeps the object it was given.
                sDate = ExternalCertificateDate.Copy
                With sDate
                    ' Each string part goes through CInt. An empty or non-numeric part, or a
                    ' combination that is not a real date, throws and leads to the False return.
                    currentDateTime = New DateTime(CInt(.Year), CInt(.Month), CInt(.Day), CInt(.Hour), CInt(.Minute), CInt(.Second))
                    ' The device setting gets the same minute-to-fraction mapping as the local
                    ' offset: Hour "5" with Minute "30" gives "5.5".
                    MinuteZone = DateTimeSetting.ComDateTime.TimeZone2.Minute

                    If MinuteZone = "30" Then
                        MinuteZone = "5"
                    ElseIf MinuteZone = "45" Then
                        MinuteZone = "75"
                    ElseIf MinuteZone = "15" Then
                        MinuteZone = "25"
                    End If

                    If (DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "EAST") Then
                        ' EAST subtracts the device offset and then adds the local one. With a
                        ' device setting of EAST, Hour "9" and Minute "0", and a local offset of
                        ' +01:00, a time of 10:00 becomes 10 - 9.0 + 1.0, which is 02:00.
                        GMTTimezoneCalc = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, MinuteZone)
                        currentDateTime = currentDateTime.AddHours(Double.Parse(GMTTimezoneCalc, System.Globalization.CultureInfo.InvariantCulture))
                        currentDateTime = currentDateTime.AddHours(Double.Parse(dtzzz.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                    ElseIf (DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "WEST") Then
                        ' WEST adds the device offset instead. With a setting of WEST 5:30 ("5.5")
                        ' and a local offset of +00:00, a time of 12:00 becomes 17:30.
                        GMTTimezoneCalc = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, MinuteZone)
                        currentDateTime = currentDateTime.AddHours(Double.Parse(GMTTimezoneCalc, System.Globalization.CultureInfo.InvariantCulture))
                        currentDateTime = currentDateTime.AddHours(Double.Parse(dtzzz.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                    Else
                        Return True
                    End If
                    ' The parts are written back zero-padded in 24-hour form, so a Month read as
                    ' "5" comes back as "05".
                    .Year = String.Format("{0:yyyy}", currentDateTime)
                    .Month = String.Format("{0:MM}", currentDateTime)
                    .Day = String.Format("{0:dd}", currentDateTime)
                    .Hour = String.Format("{0:HH}", currentDateTime)
                    .Minute = String.Format("{0:mm}", currentDateTime)
                    .Second = String.Format("{0:ss}", currentDateTime)
                End With
                ExternalCertificateDate = sDate.Copy
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Takes only the subject address. When a Subject element exists, SubjectEmailAddress is
        ''' set to the text of its Address child, or to String.Empty if there is none. Without a
        ''' Subject element the object is left unchanged and True is returned. A caught exception
        ''' ends the function without a Return, which yields False.
        ''' </summary>
        Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByVal oExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Dim oDoc As XmlDocument
            Dim nsm As XmlNamespaceManager

            'XML Load
            oDoc = New XmlDocument
            oDoc.LoadXml(xmlMessage)
            nsm = New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            Try

                ' Uses the first Subject element found anywhere in the document.
                Dim oDeviceTypeListNode As XmlNode = oDoc.SelectSingleNode("//Subject")

                If oDeviceTypeListNode IsNot Nothing Then

                    If (oDoc.SelectSingleNode("//Subject/Address/text()") IsNot Nothing) Then
                        oExternalCertificateInfo.SubjectEmailAddress = oDoc.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If
                End If

                Return True


            Catch ex As Exception
                Dim XmlNode As XmlNode = Nothing

            End Try

        End Function


#End Region


#End Region

    End Class
End Namespace
