' Converts certificate data between device XML and CExternalCertificateInfo objects in both
' directions. ReadList parses a reply document into a list: TextOf reads each child element's
' text, ReadDate reads the dates, and ReadName splits the issuer and subject names. MakeEntry
' writes one certificate back as an XML string through Add and AddDate. Missing elements read as
' empty text, and every written value is XML-escaped.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo

Namespace BulkCertificate

    ''' <summary>
    ''' The ExternalCertificateInfo element of the certificate messages, both ways: a reply's
    ''' entries into a CExternalCertificateInfoList, and one certificate into a Set request's entry.
    ''' </summary>
    Friend NotInheritable Class CCertificateMessage

        ''' <summary>
        ''' Element names for a date's six parts. AddDate pairs them by index with the values it
        ''' gathers, so both orders must stay in step.
        ''' </summary>
        Private Shared ReadOnly DateParts As String() = {"Year", "Month", "Day", "Hour", "Minute", "Second"}

        ''' <summary>Replaces list's items with the certificates of reply.</summary>
        Public Shared Sub ReadList(ByVal reply As XmlDocument, ByVal list As CExternalCertificateInfoList)
            ' The list is emptied first, so a reply with no ExternalCertificateInfo leaves it
            ' empty; the // path finds these elements at any depth.
            list.Clear()
            For Each node As XmlNode In reply.SelectNodes("//ExternalCertificateInfo")
                Dim info As New CExternalCertificateInfo
                info.CertId = TextOf(node, "CertId")
                info.CertType = TextOf(node, "CertType")
                info.Issuer = TextOf(node, "Issuer")
                info.Subject = TextOf(node, "Subject")
                info.SubjectEmailAddress = TextOf(node, "SubjectEmailAddress")
                ' A missing ValidStart or ValidEnd element leaves that date as it was on
                ' construction.
                ReadDate(node.SelectSingleNode("ValidStart"), info.ValidStart)
                ReadDate(node.SelectSingleNode("ValidEnd"), info.ValidEnd)
                Dim data As String = TextOf(node, "CertData")
                ' Empty or missing CertData leaves CertRawData untouched. Text that isn't valid
                ' Base64 makes FromBase64String throw FormatException, which ends the read with
                ' the list partly filled.
                If data <> "" Then info.CertRawData = Convert.FromBase64String(data)
                ReadName(info.Issuer, info.ExternalCertificateDetails.Issuer)
                ReadName(info.Subject, info.ExternalCertificateDetails.Subject)
                list.Add(info)
            Next
        End Sub

        ''' <summary>
        ''' The entry of one certificate. A certificate without a CertId gets its data's SHA-1
        ''' thumbprint, as the key the device lists it under.
        ''' </summary>
        Public Shared Function MakeEntry(ByVal info As CExternalCertificateInfo) As String
            ' This sets CertId on the caller's object, not only in the output. BitConverter gives
            ' "AB-CD-...", and removing the dashes leaves 40 upper-case hex digits for the 20-byte
            ' hash. With neither a CertId nor data, an empty CertId element is written.
            If String.IsNullOrEmpty(info.CertId) AndAlso info.CertRawData IsNot Nothing Then
                Using sha As New System.Security.Cryptography.SHA1Managed
                    info.CertId = BitConverter.ToString(sha.ComputeHash(info.CertRawData)).Replace("-", "")
                End Using
            End If
            Dim xml As New StringBuilder("<ExternalCertificateInfo>")
            Add(xml, "CertId", info.CertId)
            Add(xml, "CertType", info.CertType)
            Add(xml, "Issuer", info.Issuer)
            Add(xml, "Subject", info.Subject)
            Add(xml, "SubjectEmailAddress", info.SubjectEmailAddress)
            AddDate(xml, "ValidStart", info.ValidStart)
            AddDate(xml, "ValidEnd", info.ValidEnd)
            ' CertData is left out entirely when there is no raw data, unlike the text fields,
            ' which are written even when empty.
            If info.CertRawData IsNot Nothing Then Add(xml, "CertData", Convert.ToBase64String(info.CertRawData))
            Return xml.Append("</ExternalCertificateInfo>").ToString()
        End Function

        Private Shared Sub ReadDate(ByVal node As XmlNode, ByVal value As CValidDate)
            ' Without the date element, the target keeps its values; a missing part inside it
            ' becomes an empty string.
            If node Is Nothing Then Return
            value.Year = TextOf(node, "Year")
            value.Month = TextOf(node, "Month")
            value.Day = TextOf(node, "Day")
            value.Hour = TextOf(node, "Hour")
            value.Minute = TextOf(node, "Minute")
            value.Second = TextOf(node, "Second")
        End Sub

        Private Shared Sub AddDate(ByVal xml As StringBuilder, ByVal name As String, ByVal value As CValidDate)
            xml.Append("<" & name & ">")
            Dim parts As String() = {value.Year, value.Month, value.Day, value.Hour, value.Minute, value.Second}
            ' All six parts are always written, empty ones as empty elements.
            For i As Integer = 0 To DateParts.Length - 1
                Add(xml, DateParts(i), parts(i))
            Next
            xml.Append("</" & name & ">")
        End Sub

        ''' <summary>
        ''' Fills a CIssuer or CSubject from a distinguished name ("CN=a, O=b, ..."); a repeated
        ''' key's values are joined with commas.
        ''' </summary>
        Private Shared Sub ReadName(ByVal dn As String, ByVal name As Object)
            ' Keys match case-insensitively, and both S and ST fill StateName; keys not listed,
            ' such as E, are skipped.
            Dim fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From { _
                {"CN", "CommonName"}, {"O", "Organization"}, {"OU", "OrganizationUnit"}, _
                {"L", "CityName"}, {"S", "StateName"}, {"ST", "StateName"}, {"C", "CountryCode"}}
            For Each part As String In If(dn, "").Split(","c)
                ' Splitting into at most two pieces keeps any "=" inside the value; a part with no
                ' "=" is skipped.
                Dim pair As String() = part.Split(New Char() {"="c}, 2)
                If pair.Length < 2 OrElse Not fields.ContainsKey(pair(0).Trim()) Then Continue For
                Dim member As String = fields(pair(0).Trim())
                Dim current As String = CStr(CallByName(name, member, CallType.Get))
                ' Appends to the current value, so "OU=x, OU=y" gives OrganizationUnit "x,y"; an
                ' unset value compares equal to "", so the first value gets no leading comma. The
                ' properties are reached by name at run time, so the target must have these
                ' property names.
                CallByName(name, member, CallType.Let, If(current = "", "", current & ",") & pair(1).Trim())
            Next
        End Sub

        Private Shared Sub Add(ByVal xml As StringBuilder, ByVal name As String, ByVal value As String)
            ' Nothing is written as an empty element; SecurityElement.Escape replaces <, >, &, "
            ' and ' with entities.
            xml.Append("<" & name & ">" & System.Security.SecurityElement.Escape(If(value, "")) & "</" & name & ">")
        End Sub

        Private Shared Function TextOf(ByVal node As XmlNode, ByVal xpath As String) As String
            ' The path is relative to node and only the first match counts; InnerText joins the
            ' text of all descendants.
            Dim found As XmlNode = node.SelectSingleNode(xpath)
            Return If(found Is Nothing, "", found.InnerText)
        End Function

    End Class

End Namespace
