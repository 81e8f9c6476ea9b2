' Converts between device XML messages and the program's data objects, and writes user package
' files. GetPermanentSettingAndroidPanelMessage builds a Network fragment for a settings request.
' Each Set... parser loads the given string into its own XmlDocument, copies values into a ByRef
' or passed-in object, and returns True or False. SetExternalCertificateInfo hands each
' ExternalCertificateInfo element's own XML to SetExternalCertificate, which fills one entry and
' puts defaults in for missing fields. The two package writers share one layout (file header, data
' header, column header, records, then an "@End" line) and rebuild the caller's htIDTable, which
' maps IDs to user names.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo
Imports System.Xml
Imports System.Text

Namespace Utility
Partial Public Class CMessageUtility

#Region "Set Administrator Setting (Protected)"
#Region "SendMessage"

    ''' <summary>
    ''' Get setting message of AndroidPanel for SetAdminSetting
    ''' </summary>
    ''' <param name="AndroidPanel">AndroidPanel setting</param>
    ''' <param name="PswcEnable">Pswc enable value</param>
    ''' <param name="MessageNamespace">Name space of Xml message</param>
    ''' <returns>String contain the Network message</returns>
    Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As DataObjectV74.Device.AdminSetting.Network.CAndroidPanel _
                                             , ByVal PswcEnable As String _
                                             , ByVal MessageNamespace As String _
                                             ) As String
        ' The fragment is built by plain string concatenation in a fixed order: Pswc first, then
        ' AndroidPanel with its scalar fields, then the KeyboardLink and AddressLink groups.
        ' MessageNamespace does not appear in the output. There is no Try, so a Nothing
        ' AndroidPanel, KeyboardLink or AddressLink raises a NullReferenceException to the caller.
        Dim oMessage As StringBuilder = New StringBuilder()
        oMessage.Append("<Network>")
        ' PswcEnable is inserted as given. Unlike the AndroidPanel values below, it does not go
        ' through ToSafeHtml, so the caller must pass text that is already valid inside an XML
        ' element.
        oMessage.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
        oMessage.Append("<AndroidPanel>")
        oMessage.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
        oMessage.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
        oMessage.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
        oMessage.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
        oMessage.Append(String.Format("<RemoteKeyboard>{0}</RemoteKeyboard>", ToSafeHtml(AndroidPanel.RemoteKeyboard)))
        oMessage.Append(String.Format("<ConnectConfirmationScreen>{0}</ConnectConfirmationScreen>", ToSafeHtml(AndroidPanel.ConnectConfirmationScreen)))
        oMessage.Append(String.Format("<AddressBookCollaboration>{0}</AddressBookCollaboration>", ToSafeHtml(AndroidPanel.AddressBookCollaboration)))
        oMessage.Append(String.Format("<ScanToAndroid>{0}</ScanToAndroid>", ToSafeHtml(AndroidPanel.ScanToAndroid)))
        oMessage.Append(String.Format("<PreferredBootMode>{0}</PreferredBootMode>", ToSafeHtml(AndroidPanel.PreferredBootMode)))
        oMessage.Append("<KeyboardLink>")
        ' KeyboardLink and AddressLink are written with the same three child element names in the
        ' same order. Only the parent element tells them apart.
        oMessage.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.KeyboardLink.Connectionlimit)))
        oMessage.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.KeyboardLink.Nfc)))
        oMessage.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.KeyboardLink.BluetoothLe)))
        oMessage.Append("</KeyboardLink>")
        oMessage.Append("<AddressLink>")
        oMessage.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.AddressLink.Connectionlimit)))
        oMessage.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.AddressLink.Nfc)))
        oMessage.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.AddressLink.BluetoothLe)))
        oMessage.Append("</AddressLink>")
        oMessage.Append("</AndroidPanel>")
        oMessage.Append("</Network>")
        ' The result is a bare fragment with no namespace declaration, for example
        ' "<Network><Pswc><Enable>true</Enable></Pswc><AndroidPanel>...</AndroidPanel></Network>".
        Return oMessage.ToString()
    End Function

    ''' <summary>
    ''' Get AndoridPanel from string message of GetAdminSetting
    ''' </summary>
    ''' <param name="xmlMessage">XML message</param>
    ''' <param name="MessageNamespace">Name space of Xml message</param>
    ''' <param name="DeviceNetworkSetting">Device network setting reference</param>
    ''' <returns>'true' if set the data success, 'false' if has an error</returns>
    Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String _
                                             , ByVal MessageNamespace As String _
                                             , ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting _
                                             ) As Boolean
        ' LoadXml sits outside any Try, so malformed input raises an XmlException to the caller
        ' instead of returning False.
        Dim oXmlDocument As XmlDocument
        oXmlDocument = New XmlDocument
        oXmlDocument.LoadXml(xmlMessage)
        ' This is read before the AndroidPanel check. A message without Pswc/Enable returns
        ' False.
        Dim pswcEnableNode As System.Xml.XmlNode = oXmlDocument.SelectSingleNode("//Pswc/Enable")
        If (pswcEnableNode Is Nothing) Then
            Return False
        End If
        ' PswcEnable is stored before the AndroidPanel lookup. Because of this, it is updated even
        ' when the deserialization below fails.
        DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText
        ' The queries in this method carry no "m:" prefix. Under XPath 1.0 they match only
        ' elements that are in no namespace, so the manager built here does not affect them.
        Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(oXmlDocument.NameTable)
        nsm.AddNamespace("m", MessageNamespace)
        ' Only the first AndroidPanel element in document order is used, wherever it sits in the
        ' message.
        Dim oNode As XmlNode = oXmlDocument.SelectSingleNode("//AndroidPanel")
        If (Not oNode Is Nothing) Then
            ' XmlSerializer rebuilds a CAndroidPanel from the element's own OuterXml. If the
            ' content does not fit the type, Deserialize throws, and because there is no Try, the
            ' exception reaches the caller.
            Dim oSerializer As System.Xml.Serialization.XmlSerializer _
            = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CAndroidPanel))
            Dim oReader As System.IO.StringReader = New System.IO.StringReader(oNode.OuterXml)
            Dim oObj As Object = oSerializer.Deserialize(oReader)
            If Not oObj Is Nothing Then
                DeviceNetworkSetting.AndroidPanel = CType(oObj, DataObjectV74.Device.AdminSetting.Network.CAndroidPanel)
                Return (True)
            Else
                Return (False)
            End If
        Else
            ' A message with Pswc but no AndroidPanel counts as success. PswcEnable has been
            ' updated, and DeviceNetworkSetting.AndroidPanel keeps its previous value.
            Return True
        End If
    End Function
#End Region
#End Region

#Region "GetExternalCertificateInfo"
    ''' <summary>
    ''' Get External Certificate information from string message of GetAdminSetting
    ''' </summary>
    ''' <param name="xmlMessage">XML message</param>
    ''' <param name="MessageNamespace">Name space of Xml message</param>
    ''' <param name="oExternalCertificateInfoList">External Certificate information list</param>
    ''' <param name="sType">Type of External Certificate</param>
    ''' <returns>'true' if get data success, 'false' if has an error</returns>
    Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String _
                                             , ByVal MessageNamespace As String _
                                             , ByRef oExternalCertificateInfoList As CExternalCertificateInfoList _
                                             , ByVal sType As String _
                                             , ByVal DateTimeSetting As CDateTimeSetting _
                                             ) As Boolean
        ' Every ExternalCertificateInfo element in the message becomes one new entry. Entries are
        ' appended to the caller's list, and any entries already in it are kept.
        Dim oXmlDocument As XmlDocument
        Dim oXmlNodeList As XmlNodeList
        Dim oCertificateInfo As ExternalCertificateInfo.CExternalCertificateInfo = Nothing
        oXmlDocument = New XmlDocument
        oXmlDocument.LoadXml(xmlMessage)
        Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(oXmlDocument.NameTable)
        nsm.AddNamespace("m", MessageNamespace)
        Try
            oXmlNodeList = oXmlDocument.SelectNodes("//ExternalCertificateInfo")
            ' When nothing matches, the loop below runs zero times and True is returned with the
            ' list unchanged.
            If oXmlNodeList Is Nothing Then
                Return False
            End If

            ' Each node's OuterXml is reparsed on its own in SetExternalCertificate, so the "//"
            ' queries there only see that one certificate's children and not those of its
            ' neighbours.
            For Each oXmlNode As XmlNode In oXmlNodeList
                oCertificateInfo = New ExternalCertificateInfo.CExternalCertificateInfo()
                ' The Boolean from SetExternalCertificate is not checked. An entry whose parse
                ' stopped partway, for example after CertId was missing, is still added with
                ' whatever fields were already set.
                SetExternalCertificate(oXmlNode.OuterXml, MessageNamespace, oCertificateInfo, sType, DateTimeSetting)
                oExternalCertificateInfoList.Add(oCertificateInfo)
            Next
            ' If an exception reaches the empty Catch, the Function ends without a Return, so VB
            ' returns False, the Boolean default. Entries added before the failure stay in the
            ' caller's list.
            Return True
        Catch ex As Exception

        End Try
    End Function
#End Region
#Region "GetExternalCertificate"
    ''' <summary>
    ''' Get External Certificate information from string message of GetAdminSetting
    ''' </summary>
    ''' <param name="xmlMessage">XML message</param>
    ''' <param name="MessageNamespace">Name space of Xml message</param>
    ''' <param name="ExternalCertificateInfo">External Certificate information list</param>
    ''' <param name="sType">Type of External Certificate</param>
    ''' <returns>'true' if get data success, 'false' if has an error</returns>
    Public Shared Function SetExternalCertificate(ByVal xmlMessage As String _
                                             , ByVal MessageNamespace As String _
                                             , ByRef ExternalCertificateInfo As ExternalCertificateInfo.CExternalCertificateInfo _
                                             , ByVal sType As String _
                                             , ByVal DateTimeSetting As CDateTimeSetting _
                                             ) As Boolean
        ' Called with a full message rather than one certificate, every "//" query takes the first
        ' match in document order. The ValidStart and ValidEnd lookups are also not limited to the
        ' ExternalCertificateInfo element.
        Dim oXmlDocument As XmlDocument
        oXmlDocument = New XmlDocument
        oXmlDocument.LoadXml(xmlMessage)
        Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(oXmlDocument.NameTable)
        nsm.AddNamespace("m", MessageNamespace)
        Try
            If Not oXmlDocument.SelectSingleNode("//ExternalCertificateInfo") Is Nothing Then
                ' sType is stored verbatim as CertType. It comes from the caller, not from the
                ' XML.
                ExternalCertificateInfo.CertType = sType
                ' CertId is the only field without a presence check. If its text node is missing,
                ' .Value on Nothing throws, the empty Catch swallows it, and the method returns
                ' False with only CertType set.
                ExternalCertificateInfo.CertId = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value
                If Not oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") Is Nothing Then
                    ExternalCertificateInfo.Issuer = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                Else
                    ' A missing Issuer or Subject becomes an empty string rather than staying
                    ' Nothing, so later code can read it without a null check.
                    ExternalCertificateInfo.Issuer = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") Is Nothing Then
                    ExternalCertificateInfo.Subject = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                Else
                    ExternalCertificateInfo.Subject = ""
                End If
                ' Missing date parts get different defaults. Year, Month and Day become "", while
                ' Hour, Minute and Second become "0". For example, a ValidStart holding only Year
                ' 2030, Month 1 and Day 2 ends as 2030/1/2 0:0:0.
                If Not oXmlDocument.SelectSingleNode("//ValidStart/Year/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Year = oXmlDocument.SelectSingleNode("//ValidStart/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Year = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidStart/Month/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Month = oXmlDocument.SelectSingleNode("//ValidStart/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Month = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidStart/Day/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Day = oXmlDocument.SelectSingleNode("//ValidStart/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Day = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidStart/Hour/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Hour = oXmlDocument.SelectSingleNode("//ValidStart/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Hour = "0"
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidStart/Minute/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Minute = oXmlDocument.SelectSingleNode("//ValidStart/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Minute = "0"
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidStart/Second/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Second = oXmlDocument.SelectSingleNode("//ValidStart/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Second = "0"
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidEnd/Year/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Year = oXmlDocument.SelectSingleNode("//ValidEnd/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Year = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidEnd/Month/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Month = oXmlDocument.SelectSingleNode("//ValidEnd/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Month = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidEnd/Day/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Day = oXmlDocument.SelectSingleNode("//ValidEnd/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Day = ""
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidEnd/Hour/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Hour = oXmlDocument.SelectSingleNode("//ValidEnd/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Hour = "0"
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidEnd/Minute/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Minute = oXmlDocument.SelectSingleNode("//ValidEnd/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Minute = "0"
                End If
                If Not oXmlDocument.SelectSingleNode("//ValidEnd/Second/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Second = oXmlDocument.SelectSingleNode("//ValidEnd/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Second = "0"
                End If

            End If
            ' True is returned even when the message has no ExternalCertificateInfo element. In
            ' that case every field of the passed object, including CertType, is left as it was.
            Return True
        Catch ex As Exception

        End Try

    End Function

    'UC-02 Self Sign for External Certificate
    Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As ExternalCertificateInfo.CValidDate, ByVal DateTimeSetting As CDateTimeSetting) As Boolean
        ' The certificate date is treated as device local time. The method subtracts the device's
        ' GMT offset and then adds the application's current offset, so the date ends up in the
        ' application's local time.
        Dim DeviceCurrentDateTime As DateTime = DateTime.MinValue
        Dim ApplicationCurrentDateTime As DateTime = Now
        ' The "zzz" format gives the application's current UTC offset as sign, hours, colon and
        ' minutes, for example "+09:00" or "-03:30".
        Dim ApplicationTimeZone As String = String.Format("{0:zzz}", ApplicationCurrentDateTime)
        Dim OffsetHour As String = String.Empty
        Dim Temp As ExternalCertificateInfo.CValidDate = New ExternalCertificateInfo.CValidDate()
        Dim DeviceMinute As String = String.Empty
        Dim DeviceSecond As String = String.Empty
        Try
            ' The minutes part is rewritten as a decimal fraction of an hour, so that replacing
            ' ":" with "." later gives a number CDbl can read. "+05:30" becomes "+05:5" and then
            ' 5.5. "45" becomes .75 and "15" becomes .25. "00" is left as it is, so "+09:00"
            ' becomes 9.
            Dim TimeZoneTempList As String() = ApplicationTimeZone.Split(":"c)
            If TimeZoneTempList(1) = "30" Then
                TimeZoneTempList(1) = "5"
                ApplicationTimeZone = TimeZoneTempList(0) & ":" & TimeZoneTempList(1)
            ElseIf TimeZoneTempList(1) = "45" Then
                TimeZoneTempList(1) = "75"
                ApplicationTimeZone = TimeZoneTempList(0) & ":" & TimeZoneTempList(1)
            ElseIf TimeZoneTempList(1) = "15" Then
                TimeZoneTempList(1) = "25"
                ApplicationTimeZone = TimeZoneTempList(0) & ":" & TimeZoneTempList(1)
            End If

            ' All work is done on a copy. If any step throws, the caller's date stays untouched
            ' and False is returned; the caller's date is replaced only at the end.
            Temp = ExternalCertificateDate.Copy()
            With Temp
                ' CInt needs every part to be numeric text. The "" defaults that
                ' SetExternalCertificate writes for missing Year, Month or Day make this line
                ' throw, and the method then returns False.
                DeviceCurrentDateTime = New DateTime(CInt(.Year), CInt(.Month), CInt(.Day), CInt(.Hour), CInt(.Minute), CInt(.Second))

                DeviceMinute = DateTimeSetting.ComDateTime.TimeZone2.Minute
                ' Of the device's minute values, only "30" is turned into a fraction. For example,
                ' Hour "9" with Minute "30" gives 9.5, and Minute "00" gives 9.00.
                If DeviceMinute = "30" Then
                    DeviceMinute = "5"
                End If

                ' For a device east of GMT, the device offset is negated to reach GMT before the
                ' application offset is added. For example, device EAST 9:00 and application
                ' +05:30 move 12:00:00 to 03:00 GMT and then to 08:30:00.
                If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "EAST" Then
                    OffsetHour = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, DeviceMinute)
                    DeviceCurrentDateTime = DeviceCurrentDateTime.AddHours(CDbl(OffsetHour))
                    DeviceCurrentDateTime = DeviceCurrentDateTime.AddHours(CDbl(ApplicationTimeZone.Replace(":", ".")))
                ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "WEST" Then
                    ' For a device west of GMT, the device hours are added to reach GMT. For
                    ' example, WEST 5:00 moves 12:00 device time to 17:00 GMT, and the application
                    ' offset is then added the same way.
                    OffsetHour = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, DeviceMinute)
                    DeviceCurrentDateTime = DeviceCurrentDateTime.AddHours(CDbl(OffsetHour))
                    DeviceCurrentDateTime = DeviceCurrentDateTime.AddHours(CDbl(ApplicationTimeZone.Replace(":", ".")))
                Else
                    ' Any other direction, such as an empty one, counts as success, and the date
                    ' is left unconverted.
                    Return True
                End If

                ' The converted DateTime is written back as zero-padded strings ("yyyy", "MM",
                ' "dd", "HH", "mm", "ss"). For example, a month of 3 is stored as "03".
                .Year = String.Format("{0:yyyy}", DeviceCurrentDateTime)
                .Month = String.Format("{0:MM}", DeviceCurrentDateTime)
                .Day = String.Format("{0:dd}", DeviceCurrentDateTime)
                .Hour = String.Format("{0:HH}", DeviceCurrentDateTime)
                .Minute = String.Format("{0:mm}", DeviceCurrentDateTime)
                .Second = String.Format("{0:ss}", DeviceCurrentDateTime)
            End With
            ' The converted copy replaces the caller's date object through ByRef.
            ExternalCertificateDate = Temp.Copy()
        Catch ex As Exception

            Return False
        End Try
        Return True
    End Function
#End Region
#Region "SetExternalCertificateDetail"
    ''' <summary>
    ''' Only SubjectEmailAddress is set, taken from the first Subject/Address text in the message.
    ''' If there is no Subject element, the field is left unchanged. If Subject exists but Address
    ''' has no text, the field is set to an empty string. Like the other parsers with an empty
    ''' Catch, it returns False if an exception is swallowed.
    ''' </summary>
    Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByVal oExternalCertificateInfo As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
        Dim xml As XmlDocument
        xml = New XmlDocument
        xml.LoadXml(xmlMessage)
        Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(xml.NameTable)
        nsm.AddNamespace("m", MessageNamespace)
        Try
            '--- Subject
            If Not xml.SelectSingleNode("//Subject") Is Nothing Then
                If Not xml.SelectSingleNode("//Subject/Address/text()") Is Nothing Then
                    oExternalCertificateInfo.SubjectEmailAddress = xml.SelectSingleNode("//Subject/Address/text()").Value
                Else
                    oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                End If
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function
#End Region
#Region "SetAuthCapabilityVLAN"
    ''' <summary>
    ''' Get AuthCapability
    ''' </summary>
    ''' <param name="xmlMessage">XML message</param>
    ''' <param name="MessageNamespace">Name space of Xml message</param>
    ''' <param name="AuthCapability">AuthCapability</param>
    ''' <returns>'true' if get success, 'false' if has an error</returns>
    Public Shared Function SetAuthCapabilityVLAN(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV74.Device.UserAuth.CAuthCapability) As Boolean
        ' This is the only query in the file that uses the "m:" prefix, so the
        ' AppResGetAuthCapability element must be in MessageNamespace for the method to go on.
        ' MaxUserNW2 is looked up without a prefix.
        Dim oXmlDocument As XmlDocument
        oXmlDocument = New XmlDocument
        oXmlDocument.LoadXml(xmlMessage)
        Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(oXmlDocument.NameTable)
        nsm.AddNamespace("m", MessageNamespace)
        Try
            If oXmlDocument.SelectSingleNode("//m:AppResGetAuthCapability", nsm) Is Nothing Then
                Return False
            End If
            ' A missing MaxUserNW2 text node throws here. The empty Catch then lets the Function
            ' end, and it returns False with MaxEntry unchanged.
            AuthCapability.MaxEntry = oXmlDocument.SelectSingleNode("//MaxUserNW2/text()").Value
            Return True
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "SetVLANEnable"
    ''' <summary>
    ''' A message without a VLAN element returns False and leaves IsVLANEnable as it was.
    ''' </summary>
    Public Shared Function SetVLANEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef objDevice As DataObjectV74.CDevice) As Boolean
        Dim xml As XmlDocument = New XmlDocument()
        xml.LoadXml(xmlMessage)
        Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(xml.NameTable)
        nsm.AddNamespace("m", MessageNamespace)
        Try
            If xml.SelectSingleNode("//VLAN") Is Nothing Then
                Return False
            Else
                ' The comparison is exact and case-sensitive, so "True", "TRUE" or "1" all set
                ' IsVLANEnable to False. If UsageSettings has no text node, the lookup throws and
                ' the Catch returns False.
                If "true".Equals(xml.SelectSingleNode("//VLAN/UsageSettings/text()").Value) Then
                    objDevice.IsVLANEnable = True
                Else
                    objDevice.IsVLANEnable = False
                End If
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "GetAuthUserSettingMessageVLAN"
    ''' <summary>
    ''' Get setting user message of Auth User Setting to fit with the Function BTOAP_AUTH_SetAuthUserAll in the SOAP Specification
    ''' </summary>
    ''' <param name="AuthUserSetting">User object.</param>
    ''' <param name="MessageNamespace">Message name space.</param>
    ''' <returns>String contain SOAP Message below the TagName AppResSetAuthUserAll.</returns>
    ''' <remarks> 
    ''' NOTE 1. Set NULL to IconID if user don't want to modify this
    ''' NOTE 2. The SesameStatus can not be modified. Null must be set for SesameStatus 
    ''' NOTE 3. When deleteing SecurePDF user passowrd,pass string.empty("") to password.
    ''' </remarks>
    Public Shared Function GetAuthUserSettingMessageVLAN(ByVal AuthUserSetting As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal MessageNamespace As String,
                                                         ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String
        ' The clearing steps below work on a copy, so the caller's AuthUserSetting keeps its
        ' values. As the remarks say, a member set to Nothing is one the request does not modify.
        Dim temp As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy()
        Dim Message As String
        Try
            ' ①「GetAuthUserSettingMessage()」のはじめにあるpublicの場合の後処理
            If temp.UserType.Equals("Public") Then
                ' For Public users the overwrite flag is forced off and IconID and AuthNo are
                ' cleared. For every other user type, only EnablePrintColorJobLimit is cleared.
                temp.OverWritePassword = "false"
                temp.IconID = Nothing
                temp.AuthNo = Nothing
            Else
                ' If NOT Referred to another user 'EnablePrintColorJobLimit' is not set
                temp.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If

            ' ②「GetAuthUserSettingMessage」のすこし下にあるTrackの後処理
            ' Track注意
            temp.TrackID = Nothing
            ' TrackID and TrackName are cleared for every user type.
            temp.TrackName = Nothing

            ' ③「GetAuthUserSettingMessage」のすこし下にあるPasswordの後処理
            ' パスワード注意
            ' Pass set to nothing if the SecurePDF password isn't cleared in View screen.
            If temp.Password = "" Then
                If IsDelPassword Then
                    temp.Password = Nothing
                End If
            End If

            ' Each limit whose switch is off has its Limit cleared, so only limits that are turned
            ' on carry a value. For example, BwPrint with IsLimitOn False and Limit "100" sends no
            ' BwPrint limit value.
            If Not temp.BoxNumberLimit.IsLimitOn Then
                temp.BoxNumberLimit.Limit = Nothing
            End If
            If Not temp.BwPrint.IsLimitOn Then
                temp.BwPrint.Limit = Nothing
            End If
            If Not temp.ColorPrint.IsLimitOn Then
                temp.ColorPrint.Limit = Nothing
            End If
            If Not temp.TotalPrint.IsLimitOn Then
                temp.TotalPrint.Limit = Nothing
            End If

            ' An empty IconID is treated the same as Nothing, which means the icon is not
            ' modified.
            If Not temp.IconID Is Nothing Then
                If temp.IconID.Length = 0 Then
                    temp.IconID = Nothing
                End If
            End If

            ' CardAuthData and BiometricAuthData are cleared in every case. The Nothing checks do
            ' not change the result.
            If Not temp.CardAuthData Is Nothing Then
                temp.CardAuthData = Nothing
            End If

            If Not temp.BiometricAuthData Is Nothing Then
                temp.BiometricAuthData = Nothing
            End If

            ' Any exception from here on, including one from serialization, is caught, and the
            ' method returns "". Callers must therefore treat an empty string as failure.
            Message = CXmlSerializeUtility.GetSerializedXml(temp, GetType(DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)

            ' An ArraySize element holding the ReferGroupList count is inserted just before the
            ' first "<ReferLicenceGroup>". For example, 3 groups give
            ' "<ArraySize>3</ArraySize><ReferLicenceGroup>". The test p > 0 skips both "not found"
            ' (-1) and a match at position 0.
            Dim p As Integer = Message.IndexOf("<ReferLicenceGroup>")
            If p > 0 Then
                Message = Message.Insert(p, String.Format("<ArraySize>{0}</ArraySize>", temp.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If

            ' Temp code for BM12231 I20180312014_[AMG][displayIfNull]
            Message = Message.Replace("<TrackName />", "<TrackName></TrackName>")

            Return Message
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "MakeUserPackageDataForDeleteVLAN"
    ''' <summary>
    ''' 指定された前に作成されたユーザパッケージファイルを読み込み、
    ''' 新規に追加もしくは変更されたユーザー設定を、オリジナルにマージし、
    ''' 他の読み込みファイルをマージし、出力用の書き込みファイルを作成する。(IDテーブルの項目に関してはチェック無し)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oUserInfoCollection"></param>
    ''' <param name="htIDTable"></param>
    ''' <returns></returns>
    Public Shared Function MakeUserPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String,
                                                            ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection,
                                                            ByRef htIDTable As Hashtable) As Boolean
        ' Only users flagged Deleted are written. Their IDs in htIDTable are numbered 1, 2, 3...
        ' in collection order, not taken from each user's AuthNo. For example, if a user list has
        ' only its second user deleted, the file gets one record and htIDTable gets {1: that
        ' user's name}.
        Dim objStreamWriter As System.IO.StreamWriter = Nothing
        Dim oCommon As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim iMaxUserID As Integer = 0

        Try
            oCommon = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

            ' The caller's htIDTable is replaced, not added to, so any IDs it held before are
            ' discarded even if writing later fails.
            htIDTable = New Hashtable()

            ' The second argument False makes the StreamWriter overwrite an existing file instead
            ' of appending to it.
            objStreamWriter = New System.IO.StreamWriter(fileName, False)

            objStreamWriter.WriteLine(oCommon.GetLine())
            objStreamWriter.WriteLine(oDataHeader.GetLine())
            ' The header lines must come in this order, file header, then data header, then the
            ' column header, ahead of any user record.
            objStreamWriter.WriteLine(DataObjectV74.Device.UserAuth.CUserInfo.GetPackageHeader(True))


            'ユーザ認証ID一覧をコレクションに格納する。
            For Each oUserinfo As DataObjectV74.Device.UserAuth.CUserInfo In oUserInfoCollection
                If oUserinfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    objStreamWriter.WriteLine(normalizedForPackageData(oUserinfo.GetPackageDataRecord(True, False)))
                    'ユーザ名/認証IDをIDテーブルに登録する
                    iMaxUserID = iMaxUserID + 1
                    htIDTable(iMaxUserID) = oUserinfo.AuthUserSetting.UserName
                End If
            Next

            ' "@End" closes the record section. It is written only if every record was written
            ' without an exception.
            objStreamWriter.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Closing in Finally releases the file on both success and failure. After a failure,
            ' the file may hold only the lines written so far. Errors during Close are ignored.
            If objStreamWriter IsNot Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex As Exception

                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function
#End Region

#Region "MakeUserPackageDataVLAN"
    ''' <summary>
    ''' 指定された前に作成されたユーザパッケージファイルを読み込み、
    ''' 新規に追加もしくは変更されたユーザー設定を、オリジナルにマージし、
    ''' 他の読み込みファイルをマージし、出力用の書き込みファイルを作成する。(IDテーブルの項目に関してはチェック無し)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oUserInfoCollection"></param>
    ''' <param name="htIDTable"></param>
    ''' <returns></returns>
    Public Shared Function MakeUserPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String,
                                                   ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection,
                                                   ByRef htIDTable As Hashtable) As Boolean
        ' There are two passes. The first reserves the IDs of unchanged users, and the second
        ' writes records and gives new users IDs that do not collide with those reserved. Users
        ' with any flag other than Registered or Appended, Deleted for example, are never written.
        Dim objStreamWriter As System.IO.StreamWriter = Nothing
        Dim oCommon As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim iMaxUserID As Integer = 0

        Try
            oCommon = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

            ' The caller's htIDTable is replaced with a fresh table, the same as in the delete
            ' variant.
            htIDTable = New Hashtable()

            objStreamWriter = New System.IO.StreamWriter(fileName, False)

            objStreamWriter.WriteLine(oCommon.GetLine())
            objStreamWriter.WriteLine(oDataHeader.GetLine())
            objStreamWriter.WriteLine(DataObjectV74.Device.UserAuth.CUserInfo.GetPackageHeader(True))

            'ユーザ認証ID一覧をコレクションに格納する。
            For Each oUserinfo As DataObjectV74.Device.UserAuth.CUserInfo In oUserInfoCollection
                '認証1：編集しない（修正しない・追加もしない）
                If oUserinfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered Then '（編集対象ではない）
                    ' Only Registered users whose AuthNo parses as an integer reserve an ID. A
                    ' non-numeric AuthNo reserves nothing, and its user is still written in the
                    ' second pass.
                    If Integer.TryParse(oUserinfo.AuthUserSetting.AuthNo, iMaxUserID) Then
                        'ユーザ名/認証IDをIDテーブルに登録する
                        htIDTable(iMaxUserID) = oUserinfo.AuthUserSetting.UserName
                    End If
                End If
            Next

            ' The second pass writes records in collection order, mixing appended and registered
            ' users as they come.
            For Each oUserinfo As DataObjectV74.Device.UserAuth.CUserInfo In oUserInfoCollection
                '認証2：新規
                If oUserinfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended Then '新規のユーザ
                    Dim i As Integer = -1
                    ' An AuthNo that is missing, non-numeric, zero or negative gets the lowest
                    ' free ID from 1 to 1000. For example, with IDs {1, 2, 4} reserved, the new
                    ' user gets 3. The record is written before the search, with first argument
                    ' True.
                    If Not Integer.TryParse(oUserinfo.AuthUserSetting.AuthNo, i) OrElse i < 1 Then '認証IDの指定なし、もしくは認証ID=0ならば、新規追加
                        objStreamWriter.WriteLine(normalizedForPackageData(oUserinfo.GetPackageDataRecord(True, True)))
                        iMaxUserID = 1
                        Do While iMaxUserID <= 1000
                            If Not htIDTable.ContainsKey(iMaxUserID) Then
                                htIDTable(iMaxUserID) = oUserinfo.AuthUserSetting.UserName
                                Exit Do
                            End If
                            iMaxUserID = iMaxUserID + 1
                        Loop
                    Else
                        '認証ID指定ありの場合、同名が存在するかをID
                        '存在すればIDを変えて追加
                        If htIDTable.ContainsKey(i) Then
                            iMaxUserID = 1
                            Do While iMaxUserID <= 1000
                                If Not htIDTable.ContainsKey(iMaxUserID) Then
                                    objStreamWriter.WriteLine(normalizedForPackageData(oUserinfo.GetPackageDataRecord(True, True)))
                                    Exit Do
                                End If
                                iMaxUserID = iMaxUserID + 1
                            Loop
                        Else
                            ' A requested AuthNo that is still free is kept as the user's ID. The
                            ' record is written with first argument False, the same call used for
                            ' registered users.
                            objStreamWriter.WriteLine(normalizedForPackageData(oUserinfo.GetPackageDataRecord(False, True)))
                            iMaxUserID = i
                        End If
                    End If
                    ' Every appended user ends up in htIDTable under the chosen ID, so later
                    ' appended users in the same run cannot take it.
                    htIDTable(iMaxUserID) = oUserinfo.AuthUserSetting.UserName
                ElseIf oUserinfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' Registered users are written in this second pass, not the first, so the
                    ' reservation pass produces no output.
                    objStreamWriter.WriteLine(normalizedForPackageData(oUserinfo.GetPackageDataRecord(False, True)))
                End If
            Next

            ' The file ends with "@End", exactly as in the delete variant.
            objStreamWriter.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' As in the delete variant, the writer is closed on every path, and any error from
            ' Close is ignored.
            If objStreamWriter IsNot Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex As Exception

                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function
#End Region

End Class
End Namespace
