' Parses device reply XML into certificate data objects, and can shift one certificate validity
' date from the device's time zone to this machine's. SetExternalCertificate fills the caller's
' ExternalCertificateInfo from the ExternalCertificateInfo element, the ValidStart and ValidEnd
' parts, and the certificate type passed in. SetExternalCertificateDetails adds the subject e-mail
' address from a Subject element. ConvertGMTDateTime works on a single CValidDate: it removes the
' device's configured offset, adds the local offset, and writes the result back only when every
' step succeeds. Offsets are kept as strings and passed straight to AddHours, which compiles only
' because Option Strict is Off.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.TrustedNetworkSetup
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.SettingChangeDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Property
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.SDK.Common

Namespace Utility
    Partial Public Class CMessageUtility

#Region "SetExternalCertificate"
        ''' <summary>
        ''' Fills ExternalCertificateInfo from the first ExternalCertificateInfo element found
        ''' anywhere in xmlMessage, and returns False when that element is absent. LoadXml runs
        ''' before the Try, so malformed XML reaches the caller as an exception. Any later failure
        ''' is swallowed, and the fields set so far stay in place.
        ''' </summary>
        Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef ExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo, _
                                                      ByVal sType As String, _
                                                      ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CDateTimeSetting _
                                                      ) As Boolean
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)
            Dim hasData As Boolean = False
            Dim xmlNode As XmlNode
            Try
                ' Unprefixed paths here and below match only elements that are in no namespace.
                xmlNode = xmlDoc.SelectSingleNode("//ExternalCertificateInfo")
                If xmlNode Is Nothing Then
                    Return hasData
                End If

                ' The type comes from the caller, not the message. It is set before any child is
                ' read, so it is kept even if parsing stops later.
                ExternalCertificateInfo.CertType = sType

                ' CertId is read without a null check. When it has no text node, the .Value access
                ' throws, the empty Catch ends the method, and Issuer, Subject and both validity
                ' dates keep their previous values.
                ExternalCertificateInfo.CertId = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value
                ' A missing optional text node becomes an empty string, so a reused object does
                ' not keep an old issuer or subject.
                If Not xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") Is Nothing Then
                    ExternalCertificateInfo.Issuer = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                Else
                    ExternalCertificateInfo.Issuer = String.Empty
                End If
                If Not xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") Is Nothing Then
                    ExternalCertificateInfo.Subject = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                Else
                    ExternalCertificateInfo.Subject = String.Empty
                End If

                ' Date parts are searched from the document root, not under
                ' ExternalCertificateInfo, so the first ValidStart anywhere in the message is
                ' used. A missing year, month or day becomes an empty string.
                If Not xmlDoc.SelectSingleNode("//ValidStart/Year/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Year = xmlDoc.SelectSingleNode("//ValidStart/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Year = String.Empty
                End If
                If Not xmlDoc.SelectSingleNode("//ValidStart/Month/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Month = xmlDoc.SelectSingleNode("//ValidStart/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Month = String.Empty
                End If
                If Not xmlDoc.SelectSingleNode("//ValidStart/Day/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Day = xmlDoc.SelectSingleNode("//ValidStart/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Day = String.Empty
                End If
                ' Time parts default to "0" rather than empty, so a date given without a time
                ' reads as 00:00:00.
                If Not xmlDoc.SelectSingleNode("//ValidStart/Hour/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Hour = xmlDoc.SelectSingleNode("//ValidStart/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Hour = "0"
                End If
                If Not xmlDoc.SelectSingleNode("//ValidStart/Minute/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Minute = xmlDoc.SelectSingleNode("//ValidStart/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Minute = "0"
                End If
                If Not xmlDoc.SelectSingleNode("//ValidStart/Second/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidStart.Second = xmlDoc.SelectSingleNode("//ValidStart/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Second = "0"
                End If

                ' ValidEnd follows the same rules as ValidStart: empty strings for missing date
                ' parts and "0" for missing time parts.
                If Not xmlDoc.SelectSingleNode("//ValidEnd/Year/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Year = xmlDoc.SelectSingleNode("//ValidEnd/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Year = String.Empty
                End If
                If Not xmlDoc.SelectSingleNode("//ValidEnd/Month/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Month = xmlDoc.SelectSingleNode("//ValidEnd/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Month = String.Empty
                End If
                If Not xmlDoc.SelectSingleNode("//ValidEnd/Day/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Day = xmlDoc.SelectSingleNode("//ValidEnd/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Day = String.Empty
                End If
                If Not xmlDoc.SelectSingleNode("//ValidEnd/Hour/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Hour = xmlDoc.SelectSingleNode("//ValidEnd/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Hour = "0"
                End If
                If Not xmlDoc.SelectSingleNode("//ValidEnd/Minute/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Minute = xmlDoc.SelectSingleNode("//ValidEnd/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Minute = "0"
                End If
                If Not xmlDoc.SelectSingleNode("//ValidEnd/Second/text()") Is Nothing Then
                    ExternalCertificateInfo.ValidEnd.Second = xmlDoc.SelectSingleNode("//ValidEnd/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Second = "0"
                End If

            Catch ex As System.Exception
            End Try

        End Function

        ''' <summary>
        ''' Rewrites one validity date from the device's time zone into this machine's local time
        ''' zone. It returns True unchanged when the device direction is neither East nor West, and
        ''' True after a successful conversion. It returns False if building the DateTime or adding
        ''' hours throws, and then the caller's date is left as it was.
        ''' </summary>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CValidDate,
                                                   ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CDateTimeSetting
                                                   ) As Boolean
            Dim convertDateTime As New DateTime
            Dim stHour As String
            Dim stMinute As String
            Dim nowGMT As DateTime = Now
            ' The zzz format gives the local UTC offset as sign, hours, colon and minutes, for
            ' example "+09:00".
            Dim GMT As String = String.Format("{0:zzz}", nowGMT)
            Dim devTime As String = String.Empty
            Dim copyExternalCertificate As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CValidDate
            stMinute = String.Empty
            stHour = String.Empty

            Dim strArray() As String
            Dim ce As Exception
            Try
                ' Turns the minutes part into a decimal fraction of an hour, so the later Replace
                ' yields a number. "+05:30" becomes "+05:5" and then 5.5, and "+05:45" becomes
                ' 5.75. A quarter hour gives .25, and "00" is left alone, so "+09:00" gives 9.
                strArray = GMT.Split(":")
                If strArray(1) = "30" Then
                    strArray(1) = "5"
                    GMT = String.Concat(strArray(0), ":", strArray(1))
                ElseIf strArray(1) = "45" Then
                    strArray(1) = "75"
                    GMT = String.Concat(strArray(0), ":", strArray(1))
                ElseIf strArray(1) = "15" Then
                    strArray(1) = "25"
                    GMT = String.Concat(strArray(0), ":", strArray(1))
                End If

                ' Works on a copy so that the ByRef argument is replaced only after every step has
                ' succeeded.
                copyExternalCertificate = ExternalCertificateDate.Copy()
                With copyExternalCertificate

                    ' Builds a DateTime from the string parts. An empty or non-numeric part throws
                    ' here, and the method returns False.
                    convertDateTime = New DateTime(.Year, .Month, _
                            .Day, .Hour, .Minute, .Second)
                    ' Only a device minute of "30" is rewritten to a fraction. Any other minute
                    ' text is placed after the decimal point as written.
                    stMinute = DateTimeSetting.ComDateTime.TimeZone2.Minute
                    If stMinute = "30" Then
                        stMinute = "5"
                    End If
                    ' East offsets are subtracted to reach UTC and West offsets added, then the
                    ' local offset is added. Example: device East, Hour "9", Minute "00",
                    ' certificate hour 10, local "+05:30". That gives 10 - 9.00 + 5.5 = 6.5, so
                    ' the hour becomes 06 and the minute 30. Crossing midnight rolls the day,
                    ' month or year too.
                    If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "EAST" Then
                        stHour = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, stMinute)
                        convertDateTime = convertDateTime.AddHours(stHour)
                        convertDateTime = convertDateTime.AddHours(GMT.Replace(":", "."))
                    ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "WEST" Then
                        stHour = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, stMinute)
                        convertDateTime = convertDateTime.AddHours(stHour)
                        convertDateTime = convertDateTime.AddHours(GMT.Replace(":", "."))
                    Else
                        ' With an unknown direction the date is kept unchanged and still reported
                        ' as success.
                        Return True
                    End If

                    ' Writes back a four-digit year and zero-padded two-digit parts, so "6" comes
                    ' back as "06".
                    .Year = String.Format("{0:yyyy}", convertDateTime)
                    .Month = String.Format("{0:MM}", convertDateTime)
                    .Day = String.Format("{0:dd}", convertDateTime)
                    .Hour = String.Format("{0:HH}", convertDateTime)
                    .Minute = String.Format("{0:mm}", convertDateTime)
                    .Second = String.Format("{0:ss}", convertDateTime)
                End With
                ' Hands the caller a fresh Copy of the converted date rather than the working
                ' object.
                ExternalCertificateDate = copyExternalCertificate.Copy()
            Catch ex As System.Exception
                ce = ex
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "SetExternalCertificateDetails"
        ''' <summary>
        ''' Sets SubjectEmailAddress from the first Subject/Address text in the message. It uses an
        ''' empty string when Subject exists without an address, and leaves the property alone when
        ''' there is no Subject element. As above, LoadXml errors are not caught here.
        ''' </summary>
        Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByVal oExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo _
                                                      ) As Boolean
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Try
                xmlNode = xmlDoc.SelectSingleNode("//Subject")
                If Not xmlNode Is Nothing Then
                    If Not xmlDoc.SelectSingleNode("//Subject/Address/text()") Is Nothing Then
                        oExternalCertificateInfo.SubjectEmailAddress = xmlDoc.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If

                End If
                Return True
            Catch ex As System.Exception
                xmlNode = Nothing
            End Try
        End Function
#End Region

    End Class

End Namespace
