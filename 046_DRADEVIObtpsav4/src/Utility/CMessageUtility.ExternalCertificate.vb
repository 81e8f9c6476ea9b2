' Reads certificate fields out of XML message text into CExternalCertificateInfo objects, and
' shifts a CValidDate from the device's time zone to this machine's local zone.
' SetExternalCertificate fills the certificate type, id, issuer, subject and the parts of the
' validity start and end, while SetExternalCertificateDetails fills only the subject address. Both
' load the whole string into an XmlDocument and search with absolute "//" paths, so a matching
' element anywhere in the message is taken. ConvertGMTDateTime works on a copy of the date and
' writes it back only after every step has succeeded. Outcomes are reported as a Boolean, except
' for text that cannot be loaded as XML.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device

Namespace Utility
Partial Public Class CMessageUtility

    '<summary>
    '[DSC5]SetExternalCertificate
    '</summary>
    '<param name="xmlMessage">xml data for parse</param>
    '<param name="MessageNamespace">xmlns for xpath</param>
    '<param name="ExternalCertificateInfo">output parameters</param>
    '<returns>result. true:Success false:Error
    '</returns>
    Public Shared Function SetExternalCertificate( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef ExternalCertificateInfo As CExternalCertificateInfo, _
            ByVal sType As String, _
            ByVal DateTimeSetting As AdminSetting.Permanent.CDateTimeSetting) As Boolean

        ' res is set to True only once the parse completes; an exception leaves it False.
        Dim res As Boolean

        'xml parse start
        Dim xml As New XmlDocument()
        ' External resources such as DTDs are not fetched while the text is loaded.
        xml.XmlResolver = Nothing
        ' LoadXml runs before the Try, so text that is not well-formed XML throws to the caller
        ' instead of making the method return False.
        xml.LoadXml(xmlMessage)
        Dim xmlns As New XmlNamespaceManager(xml.NameTable)
        xmlns.AddNamespace("m", MessageNamespace)

        Try
            '<ExternalCertificateInfo>
            Dim targetNode As XmlNode = xml.SelectSingleNode("//ExternalCertificateInfo")
            ' With no ExternalCertificateInfo element, nothing is assigned and the method still
            ' returns True.
            If targetNode IsNot Nothing Then
                ' CertType is set before CertId is read, and CertId has no presence check: if it
                ' is missing, the Value access throws, the Catch swallows it, and False is
                ' returned with CertType already set.
                ExternalCertificateInfo.CertType = sType

                'ExternalCertificateInfo / CertId
                ExternalCertificateInfo.CertId = xml.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value

                'ExternalCertificateInfo / Issuer
                If xml.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing Then
                    ExternalCertificateInfo.Issuer = xml.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                Else
                    ' A missing Issuer or Subject becomes an empty string rather than keeping an
                    ' earlier value.
                    ExternalCertificateInfo.Issuer = ""
                End If

                'ExternalCertificateInfo / Subject
                If xml.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing Then
                    ExternalCertificateInfo.Subject = xml.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                Else
                    ExternalCertificateInfo.Subject = ""
                End If

                'ExternalCertificateInfo / Validity / From
                If xml.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing Then
                    ' The validity paths search the whole document, not only under
                    ' ExternalCertificateInfo, so the first ValidStart element found supplies each
                    ' part.
                    ExternalCertificateInfo.ValidStart.Year = xml.SelectSingleNode("//ValidStart/Year/text()").Value
                Else
                    ' A missing year, month or day becomes an empty string.
                    ExternalCertificateInfo.ValidStart.Year = ""
                End If
                If xml.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Month = xml.SelectSingleNode("//ValidStart/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Month = ""
                End If
                If xml.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Day = xml.SelectSingleNode("//ValidStart/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Day = ""
                End If
                If xml.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Hour = xml.SelectSingleNode("//ValidStart/Hour/text()").Value
                Else
                    ' A missing hour, minute or second defaults to "0", unlike the date parts, so
                    ' a date without a time reads as 00:00:00.
                    ExternalCertificateInfo.ValidStart.Hour = "0"
                End If
                If xml.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Minute = xml.SelectSingleNode("//ValidStart/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Minute = "0"
                End If
                If xml.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Second = xml.SelectSingleNode("//ValidStart/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Second = "0"
                End If

                'ExternalCertificateInfo / Validity / To
                If xml.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing Then
                    ' ValidEnd uses the same defaults as ValidStart: empty date parts, "0" time
                    ' parts.
                    ExternalCertificateInfo.ValidEnd.Year = xml.SelectSingleNode("//ValidEnd/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Year = ""
                End If
                If xml.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Month = xml.SelectSingleNode("//ValidEnd/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Month = ""
                End If
                If xml.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Day = xml.SelectSingleNode("//ValidEnd/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Day = ""
                End If
                If xml.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Hour = xml.SelectSingleNode("//ValidEnd/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Hour = "0"
                End If
                If xml.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Minute = xml.SelectSingleNode("//ValidEnd/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Minute = "0"
                End If
                If xml.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Second = xml.SelectSingleNode("//ValidEnd/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Second = "0"
                End If
            End If
            ' This line is reached only when no step above threw; an exception skips it and leaves
            ' res False.
            res = True
        Catch ex As System.Exception
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Moves a validity date from the device's zone to this machine's zone. Both offsets are built
    ''' as decimal-hour strings, the device offset is applied with a sign taken from its direction,
    ''' and then the local offset is added.
    ''' </summary>
    Private Shared Function ConvertGMTDateTime( _
        ByRef ExternalCertificateDate As CValidDate, _
        ByVal DateTimeSetting As AdminSetting.Permanent.CDateTimeSetting) As Boolean

        Dim myDate As System.DateTime = Nothing
        ' Now converts to a DateTimeOffset that carries this machine's current UTC offset, which
        ' the zzz format renders as, for example, "+05:30".
        Dim localtz As DateTimeOffset = Now
        Dim localZone As String = String.Format("{0:zzz}", localtz)
        Dim ValidDateCopy = New CValidDate
        Dim deviceminute As String = String.Empty
        Dim deviceGmt As String = String.Empty
        Dim zoneArray As String()

        Try
            zoneArray = localZone.Split(":"c)

            ' Minutes are rewritten as the digits after a decimal point: "+05:30" becomes "+05:5",
            ' which is later read as 5.5 hours; 45 gives .75 and 15 gives .25. Whole-hour zones
            ' keep "00".
            If zoneArray(1) = "30" Then
                zoneArray(1) = "5"
                localZone = zoneArray(0) & ":" & zoneArray(1)
            ElseIf zoneArray(1) = "45" Then
                zoneArray(1) = "75"
                localZone = zoneArray(0) & ":" & zoneArray(1)
            ElseIf zoneArray(1) = "15" Then
                zoneArray(1) = "25"
                localZone = zoneArray(0) & ":" & zoneArray(1)
            End If

            ' Working on a copy means a failure part-way through leaves the caller's date
            ' unchanged.
            ValidDateCopy = ExternalCertificateDate.Copy

            With ValidDateCopy
                ' CInt throws on the empty strings that SetExternalCertificate stores for a
                ' missing year, month or day, and the method then returns False.
                myDate = New DateTime(CInt(.Year), CInt(.Month), CInt(.Day), CInt(.Hour), CInt(.Minute), CInt(.Second))
                deviceminute = DateTimeSetting.ComDateTime.TimeZone2.Minute
                ' The minutes are turned into their decimal fraction of an hour, as for the local zone.
                If deviceminute = "30" Then
                    deviceminute = "5"
                ElseIf deviceminute = "45" Then
                    deviceminute = "75"
                ElseIf deviceminute = "15" Then
                    deviceminute = "25"
                End If

                ' An EAST offset is subtracted and a WEST offset is added, then the local offset
                ' is added in both cases. Example: with device EAST 9:00 and local +01:00,
                ' 12:00:00 becomes 12 - 9 + 1 = 04:00:00, and DateTime rolls the day back when
                ' needed.
                If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "EAST" Then
                    deviceGmt = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, deviceminute)
                    myDate = myDate.AddHours(Double.Parse(deviceGmt, System.Globalization.CultureInfo.InvariantCulture))
                    myDate = myDate.AddHours(Double.Parse(localZone.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "WEST" Then
                    deviceGmt = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, deviceminute)
                    myDate = myDate.AddHours(Double.Parse(deviceGmt, System.Globalization.CultureInfo.InvariantCulture))
                    myDate = myDate.AddHours(Double.Parse(localZone.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                Else
                    ' Any other direction returns True and leaves the caller's date as it was.
                    Return True
                End If

                ' Parts are written back as zero-padded text, for example month 3 as "03".
                .Year = String.Format("{0:yyyy}", myDate)
                .Month = String.Format("{0:MM}", myDate)
                .Day = String.Format("{0:dd}", myDate)
                .Hour = String.Format("{0:HH}", myDate)
                .Minute = String.Format("{0:mm}", myDate)
                .Second = String.Format("{0:ss}", myDate)
            End With

            ' Only at this point does the converted date reach the caller through the ByRef
            ' argument.
            ExternalCertificateDate = ValidDateCopy.Copy()

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the subject address into the given object. The object is a reference passed ByVal, so
    ''' its changes are seen by the caller.
    ''' </summary>
    Public Shared Function SetExternalCertificateDetails( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByVal oExternalCertificateInfo As CExternalCertificateInfo) As Boolean

        Dim bRet As Boolean

        'xml parse start
        Dim xml As New XmlDocument()
        xml.XmlResolver = Nothing
        xml.LoadXml(xmlMessage)
        Dim xmlns As New XmlNamespaceManager(xml.NameTable)
        xmlns.AddNamespace("m", MessageNamespace)
        Dim targetNode As XmlNode

        Try
            ' With no Subject element anywhere, SubjectEmailAddress keeps its value and True is
            ' returned.
            targetNode = xml.SelectSingleNode("//Subject")
            '<Subject>
            If targetNode IsNot Nothing Then
                If xml.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
                    oExternalCertificateInfo.SubjectEmailAddress = xml.SelectSingleNode("//Subject/Address/text()").Value
                Else
                    oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                End If
            End If

            bRet = True

        Catch ex As Exception
            ' A failure leaves bRet False, so the method reports False.
            targetNode = Nothing
        End Try

        Return bRet
    End Function

End Class
End Namespace
