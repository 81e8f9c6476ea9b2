' Fills certificate data objects from device XML responses and converts a certificate date from
' the device's time zone into this machine's local time. SetExternalCertificate copies CertId,
' Issuer, Subject and the ValidStart and ValidEnd parts into a CExternalCertificateInfo as
' strings, giving absent parts defaults. SetExternalCertificateDetails adds the subject e-mail
' address from a separate response. ConvertGMTDateTime works on a CValidDate made of string parts
' and writes the shifted date back in the same form, so the parts it receives must hold numbers.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Writes into the existing ExternalCertificateInfo and its ValidStart and ValidEnd members
        ''' by assigning their properties, so all three must already exist. CertType comes from the
        ''' sType argument, not from the XML.
        ''' </summary>
        Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                     ByRef ExternalCertificateInfo As CExternalCertificateInfo, ByVal sType As String, ByVal DateTimeSetting As CDateTimeSetting) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' Parsing runs before the Try, so malformed XML raises an exception to the caller
            ' instead of being caught below.
            xmlDoc.LoadXml(xmlMessage)
            Dim manager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            manager.AddNamespace("m", MessageNamespace)
            Try
                ' The XPath has no prefix, so it matches an ExternalCertificateInfo element with
                ' no namespace at any depth. When there is none, every field of the target keeps
                ' its previous value.
                Dim nNode As XmlNode = xmlDoc.SelectSingleNode("//ExternalCertificateInfo")
                If Not (nNode Is Nothing) Then
                    ExternalCertificateInfo.CertType = sType
                    ' CertId is read without a presence check. A missing CertId text makes .Value
                    ' throw, and the catch absorbs it, leaving the new CertType and the old values
                    ' elsewhere.
                    ExternalCertificateInfo.CertId = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value
                    If xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing Then
                        ExternalCertificateInfo.Issuer = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                    Else
                        ExternalCertificateInfo.Issuer = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing Then
                        ExternalCertificateInfo.Subject = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                    Else
                        ExternalCertificateInfo.Subject = ""
                    End If
                    ' The ValidStart and ValidEnd queries search the whole document, not only
                    ' ExternalCertificateInfo. Absent year, month and day become empty strings,
                    ' but absent hour, minute and second become "0", so a date with only Year,
                    ' Month and Day reads as midnight.
                    If xmlDoc.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Year = xmlDoc.SelectSingleNode("//ValidStart/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Year = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Month = xmlDoc.SelectSingleNode("//ValidStart/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Month = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Day = xmlDoc.SelectSingleNode("//ValidStart/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Day = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Hour = xmlDoc.SelectSingleNode("//ValidStart/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Hour = "0"
                    End If
                    If xmlDoc.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Minute = xmlDoc.SelectSingleNode("//ValidStart/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Minute = "0"
                    End If
                    If xmlDoc.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Second = xmlDoc.SelectSingleNode("//ValidStart/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Second = "0"
                    End If
                    If xmlDoc.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Year = xmlDoc.SelectSingleNode("//ValidEnd/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Year = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Month = xmlDoc.SelectSingleNode("//ValidEnd/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Month = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Day = xmlDoc.SelectSingleNode("//ValidEnd/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Day = ""
                    End If
                    If xmlDoc.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Hour = xmlDoc.SelectSingleNode("//ValidEnd/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Hour = "0"
                    End If
                    If xmlDoc.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Minute = xmlDoc.SelectSingleNode("//ValidEnd/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Minute = "0"
                    End If
                    If xmlDoc.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Second = xmlDoc.SelectSingleNode("//ValidEnd/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Second = "0"
                    End If
                End If
            Catch ex As Exception
                ' Any failure is swallowed here: fields assigned before the failing step keep
                ' their new values and the rest keep their old ones.
                Dim excep As Exception = ex
            End Try
        End Function

        ''' <summary>
        ''' Treats the date as the device's local time and reaches GMT by subtracting the East
        ''' offset, or adding the West offset, from DateTimeSetting. It then adds this machine's
        ''' current UTC offset. It returns False if any step fails, and True with the date unchanged
        ''' when the direction is neither East nor West.
        ''' </summary>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As CValidDate, ByVal DateTimeSetting As CDateTimeSetting) As Boolean
            Dim ConvertDate As DateTime = New DateTime
            Dim nTimeZoneMin As String
            Dim nCycleDate As String
            Dim nCurrent As DateTime
            Dim TimeZone2GmtDirection As String
            Dim CycleDate As String()
            Dim nTimeZoneHour As String = String.Empty
            Dim oExternalCertificateDate As CValidDate = New CValidDate
            nTimeZoneMin = String.Empty
            nCycleDate = String.Empty
            ' The machine offset is taken at the current moment, and "zzz" gives a signed offset
            ' such as +09:00 or -03:30.
            nCurrent = Now
            'Get Time Zone
            TimeZone2GmtDirection = String.Format("{0:zzz}", nCurrent)
            Try
                ' Minutes become a decimal fraction of an hour so that the later ":" to "."
                ' replacement gives a number CDbl can read. For example, -03:30 becomes -03:5,
                ' which reads as -3.5 hours. :45 becomes .75, :15 becomes .25, and :00 reads as a
                ' whole hour.
                CycleDate = TimeZone2GmtDirection.Split(CChar(":"))
                If CycleDate(1) = "30" Then
                    CycleDate(1) = "5"
                    TimeZone2GmtDirection = CycleDate(0) & ":" & CycleDate(1)
                ElseIf CycleDate(1) = "45" Then
                    CycleDate(1) = "75"
                    TimeZone2GmtDirection = CycleDate(0) & ":" & CycleDate(1)
                ElseIf CycleDate(1) = "15" Then
                    CycleDate(1) = "25"
                    TimeZone2GmtDirection = CycleDate(0) & ":" & CycleDate(1)
                End If
                ' Edits are made on the object returned by Copy, and the ByRef argument is
                ' reassigned only after every step has succeeded.
                oExternalCertificateDate = ExternalCertificateDate.Copy
                With oExternalCertificateDate
                    ' Each part goes through CInt, so an empty Year, Month or Day, or an
                    ' impossible date, throws here and the method returns False.
                    ConvertDate = New DateTime(CInt(.Year), CInt(.Month), CInt(.Day), CInt(.Hour), CInt(.Minute), CInt(.Second))
                    ' Only a device minute of "30" is remapped. After the decimal point, Hour 5
                    ' with Minute 30 gives 5.5 hours, and Minute 00 gives a whole hour.
                    nTimeZoneMin = DateTimeSetting.ComDateTime.TimeZone2.Minute
                    If nTimeZoneMin = "30" Then
                        nTimeZoneMin = "5"
                    End If

                    ' The East offset is subtracted: device East 9:00 with machine +01:00 turns
                    ' 12:00:00 into 12 - 9 + 1 = 04:00:00.
                    If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "EAST" Then
                        nTimeZoneHour = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, nTimeZoneMin)
                        ConvertDate = ConvertDate.AddHours(CDbl(nTimeZoneHour))
                        ConvertDate = ConvertDate.AddHours(CDbl(TimeZone2GmtDirection.Replace(":", ".")))
                    ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "WEST" Then
                        ' The West offset is added: West 5:00 with machine +00:00 turns 22:00 into
                        ' 03:00, and AddHours carries the change into the next day.
                        nTimeZoneHour = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, nTimeZoneMin)
                        ConvertDate = ConvertDate.AddHours(CDbl(nTimeZoneHour))
                        ConvertDate = ConvertDate.AddHours(CDbl(TimeZone2GmtDirection.Replace(":", ".")))
                    Else
                        ' Any other direction, including an empty string, reports success without
                        ' touching the date.
                        Return True
                    End If
                    ' Parts are written back zero-padded with a four-digit year and a 24-hour
                    ' clock, so an hour of 4 becomes "04".
                    .Year = String.Format("{0:yyyy}", ConvertDate)
                    .Month = String.Format("{0:MM}", ConvertDate)
                    .Day = String.Format("{0:dd}", ConvertDate)
                    .Hour = String.Format("{0:HH}", ConvertDate)
                    .Minute = String.Format("{0:mm}", ConvertDate)
                    .Second = String.Format("{0:ss}", ConvertDate)
                End With
                ExternalCertificateDate = oExternalCertificateDate.Copy
            Catch e As Exception
                Return False
            End Try
            Return True
        End Function

        Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByVal oExternalCertificateInfo As CExternalCertificateInfo) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim manager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            manager.AddNamespace("m", MessageNamespace)
            Dim nNode As XmlNode
            Try
                ' When the response has no Subject element, the address keeps its previous value.
                ' When Subject is present but has no Address text, the address is cleared to an
                ' empty string.
                nNode = xmlDoc.SelectSingleNode("//Subject")
                If nNode IsNot Nothing Then
                    If xmlDoc.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
                        oExternalCertificateInfo.SubjectEmailAddress = xmlDoc.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If
                End If
                ' True is returned only from inside the Try. After a caught exception, the method
                ' ends without a Return, so the caller gets False, the Boolean default.
                Return True
            Catch ex As Exception
                nNode = Nothing
            End Try
        End Function
    End Class
End Namespace
