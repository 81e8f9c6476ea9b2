' Turns XML message strings into device-setting objects, reads tuning values from the registry and
' resolves the callback ports. Each XML parser loads its own XmlDocument from the string it is
' given, so a certificate list is handled by cutting each ExternalCertificateInfo element out as a
' fragment and parsing it again on its own. The certificate parsers write dates as separate string
' parts, and the private converter turns those parts into a shifted date. CRegUtil opens, reads
' and closes its key on every call. CSetting writes a default port back whenever the stored value
' is missing or not an integer.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo

Namespace Utility
    Partial Public Class CMessageUtility


        ''' <summary>
        ''' Pswc/Enable is required and its text is copied first, so PswcEnable is already set even
        ''' when the AndroidPanel part later fails. With no AndroidPanel element the result is True
        ''' and AndroidPanel is left as it was. With one, its outer XML goes through XmlSerializer
        ''' and True means the panel object was stored. LoadXml and Deserialize sit outside any Try,
        ''' so malformed XML or a panel element the serializer rejects throws to the caller rather
        ''' than returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                                  , ByRef DeviceNetworkSetting As CDeviceNetworkSetting _
                                                   ) As Boolean
            Dim oXmlDocument As New XmlDocument
            oXmlDocument.LoadXml(xmlMessage)
            ' If Pswc/Enable is missing, False is returned before AndroidPanel is looked at.
            Dim pswcEnableNode As System.Xml.XmlNode = oXmlDocument.SelectSingleNode("//Pswc/Enable")
            If (pswcEnableNode Is Nothing) Then
                Return False
            End If
            DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText
            ' The XPath queries below pass no namespace manager, so the "m" prefix registered here
            ' plays no part in matching and only elements in no namespace are found.
            Dim oNamespace As New XmlNamespaceManager(oXmlDocument.NameTable)
            oNamespace.AddNamespace("m", MessageNamespace)

            Dim AndroidPanelNode As XmlNode = oXmlDocument.SelectSingleNode("//AndroidPanel")
            If AndroidPanelNode Is Nothing = False Then
                Dim openSerializer As XmlSerializer = New XmlSerializer(GetType(Network.CAndroidPanel))
                Dim o As Object
                o = openSerializer.Deserialize(New StringReader(AndroidPanelNode.OuterXml))
                If Not o Is Nothing Then
                    DeviceNetworkSetting.AndroidPanel = DirectCast(o, Network.CAndroidPanel)
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        End Function
        ''' <summary>
        ''' Each ExternalCertificateInfo element anywhere in the message gets a fresh object, which
        ''' is appended to the list whatever SetExternalCertificate returns. Zero matches still
        ''' returns True because SelectNodes gives an empty list. If anything throws inside the loop
        ''' the result is False, but objects added before the failure stay in the caller's list.
        ''' </summary>
        Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                              , ByRef oExternalCertificateInfoList As CExternalCertificateInfoList _
                                              , ByVal sType As String _
                                              , ByVal DateTimeSetting As Permanent.CDateTimeSetting) As Boolean
            Dim oXmlDocument As New XmlDocument
            Dim oExternalCertificateInfo As ExternalCertificateInfo.CExternalCertificateInfo = Nothing
            oXmlDocument.LoadXml(xmlMessage)
            Dim oNamespace As New XmlNamespaceManager(oXmlDocument.NameTable)
            oNamespace.AddNamespace("m", MessageNamespace)

            '-----------------------------------------------------------
            'Get the External Certificate
            '-----------------------------------------------------------
            Dim lognode As XmlNode
            Try
                Dim oLogInfoNodeList As XmlNodeList = oXmlDocument.SelectNodes("//ExternalCertificateInfo")
                If oLogInfoNodeList Is Nothing Then
                    Return False
                End If

                For Each splitNode As XmlNode In oLogInfoNodeList
                    oExternalCertificateInfo = New ExternalCertificateInfo.CExternalCertificateInfo()
                    ' Passing only this element's OuterXml makes the "//" queries in
                    ' SetExternalCertificate see a single certificate. For example, two
                    ' certificates give two fragments, and each object gets its own CertId and
                    ' dates rather than both getting the first certificate's values.
                    SetExternalCertificate(splitNode.OuterXml, MessageNamespace, oExternalCertificateInfo, sType, DateTimeSetting)
                    oExternalCertificateInfoList.Add(oExternalCertificateInfo)
                Next
                Return True
            Catch ex As Exception
                lognode = Nothing
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Fills one certificate object from the first match of each path. Issuer, Subject and the
        ''' year, month and day parts fall back to an empty string when absent. Hour, minute and
        ''' second fall back to "0", so a certificate that gives only a date reads as midnight.
        ''' Returns False when there is no ExternalCertificateInfo element or when any step throws.
        ''' </summary>
        Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                              , ByRef ExternalCertificateInfo As ExternalCertificateInfo.CExternalCertificateInfo _
                                              , ByVal sType As String _
                                              , ByVal DateTimeSetting As Permanent.CDateTimeSetting) As Boolean

            Dim oXmlDocument As New XmlDocument
            oXmlDocument.LoadXml(xmlMessage)
            Dim oNamespace As New XmlNamespaceManager(oXmlDocument.NameTable)
            oNamespace.AddNamespace("m", MessageNamespace)
            Try
                Dim nodeExternalCertificateInfo As XmlNode = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo")
                If nodeExternalCertificateInfo Is Nothing = False Then
                    ExternalCertificateInfo.CertType = sType
                    ' CertId has no fallback: if it is missing, .Value on Nothing throws, the
                    ' Catch swallows it and False is returned with CertType already written and
                    ' the other fields left as before.
                    ExternalCertificateInfo.CertId = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value
                    If oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing Then
                        ExternalCertificateInfo.Issuer = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                    Else
                        ExternalCertificateInfo.Issuer = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing Then
                        ExternalCertificateInfo.Subject = oXmlDocument.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                    Else
                        ExternalCertificateInfo.Subject = ""
                    End If

                    ' These date paths search the whole document, not just under
                    ' ExternalCertificateInfo. That is the same thing for a fragment from
                    ' SetExternalCertificateInfo, but for a larger message the first ValidStart
                    ' anywhere wins.
                    If oXmlDocument.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Year = oXmlDocument.SelectSingleNode("//ValidStart/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Year = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Month = oXmlDocument.SelectSingleNode("//ValidStart/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Month = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Day = oXmlDocument.SelectSingleNode("//ValidStart/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Day = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Hour = oXmlDocument.SelectSingleNode("//ValidStart/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Hour = "0"
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Minute = oXmlDocument.SelectSingleNode("//ValidStart/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Minute = "0"
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Second = oXmlDocument.SelectSingleNode("//ValidStart/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Second = "0"
                    End If
                    ' ValidEnd uses the same defaults as ValidStart. A missing year, month or day
                    ' leaves "", which CInt in ConvertGMTDateTime cannot convert, so that
                    ' conversion would return False.
                    If oXmlDocument.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Year = oXmlDocument.SelectSingleNode("//ValidEnd/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Year = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Month = oXmlDocument.SelectSingleNode("//ValidEnd/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Month = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Day = oXmlDocument.SelectSingleNode("//ValidEnd/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Day = ""
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Hour = oXmlDocument.SelectSingleNode("//ValidEnd/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Hour = "0"
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Minute = oXmlDocument.SelectSingleNode("//ValidEnd/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Minute = "0"
                    End If

                    If oXmlDocument.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Second = oXmlDocument.SelectSingleNode("//ValidEnd/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Second = "0"
                    End If

                    Return True
                End If
            Catch ex As Exception
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Shifts a certificate date between the device's configured zone and this machine's local
        ''' offset. It works on a copy and only copies back at the end, so on any failure, or when
        ''' the direction is neither EAST nor WEST, the caller's date is unchanged. Returns False
        ''' only when an exception is caught.
        ''' </summary>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As ExternalCertificateInfo.CValidDate, ByVal DateTimeSetting As Permanent.CDateTimeSetting) As Boolean
            Dim dtTime As Date = Nothing
            Dim IsHalf_infoSetting As String
            Dim IsHalf_devSetting As String
            Dim localNow As Date = Now()
            ' The "zzz" format gives sign, two-digit hours, a colon and minutes, for example
            ' "+09:00" or "-03:30".
            Dim strgmt As String = String.Format("{0:zzz}", localNow)
            Dim Totalhour As String = String.Empty
            Dim stringSPLIT() As String
            Dim validDateTemp As New ExternalCertificateInfo.CValidDate
            IsHalf_infoSetting = String.Empty
            IsHalf_devSetting = String.Empty
            Try
                'get the GMT 
                stringSPLIT = strgmt.Split(CChar(":"))
                ' Minutes are rewritten so that replacing ":" with "." gives a decimal hour. For
                ' example, "+05:30" becomes "+05:5" and later "+05.5", which is 5.5 hours.
                ' Likewise ":45" becomes ".75" and ":15" becomes ".25". Offsets with ":00" parse
                ' directly, for example "-05.00" is -5.
                If stringSPLIT(1) = "30" Then
                    stringSPLIT(1) = "5"
                    strgmt = stringSPLIT(0) & ":" & stringSPLIT(1)
                ElseIf stringSPLIT(1) = "45" Then
                    stringSPLIT(1) = "75"
                    strgmt = stringSPLIT(0) & ":" & stringSPLIT(1)
                ElseIf stringSPLIT(1) = "15" Then
                    stringSPLIT(1) = "25"
                    strgmt = stringSPLIT(0) & ":" & stringSPLIT(1)
                End If
                'get the Certificate Date
                validDateTemp = ExternalCertificateDate.Copy()
                With validDateTemp
                    ' Every part must convert with CInt and form a valid date, so an empty part or
                    ' an impossible day throws and is caught below as False.
                    dtTime = New Date(CInt(.Year), CInt(.Month), CInt(.Day), CInt(.Hour), CInt(.Minute), CInt(.Second))

                    ' Only "30" is remapped on the device side. Any other minute value is placed
                    ' after the decimal point as written.
                    IsHalf_infoSetting = DateTimeSetting.ComDateTime.TimeZone2.Minute
                    'A half-hour offset is written as .5 of an hour
                    If IsHalf_infoSetting = "30" Then
                        IsHalf_infoSetting = "5"
                    End If

                    ' EAST subtracts the configured offset and WEST adds it, and in both cases the
                    ' machine's local offset is then added. Example: EAST, Hour "9", Minute "00"
                    ' gives "-9.00"; with local "+01:00" a 12:00:00 certificate time becomes 12 -
                    ' 9 + 1 = 04:00:00 on the same day. AddHours carries over into the day, month
                    ' and year as needed.
                    If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "EAST" Then
                        Totalhour = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, IsHalf_infoSetting)
                        dtTime = dtTime.AddHours(Double.Parse(Totalhour, System.Globalization.CultureInfo.InvariantCulture))
                        dtTime = dtTime.AddHours(Double.Parse(strgmt.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))

                    ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "WEST" Then
                        Totalhour = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, IsHalf_infoSetting)
                        dtTime = dtTime.AddHours(Double.Parse(Totalhour, System.Globalization.CultureInfo.InvariantCulture))
                        dtTime = dtTime.AddHours(Double.Parse(strgmt.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                    Else
                        Return True
                    End If

                    ' The parts are written back zero-padded, so an hour of 4 is stored as "04"
                    ' even if the input was "4".
                    .Year = String.Format("{0:yyyy}", dtTime)
                    .Month = String.Format("{0:MM}", dtTime)
                    .Day = String.Format("{0:dd}", dtTime)
                    .Hour = String.Format("{0:HH}", dtTime)
                    .Minute = String.Format("{0:mm}", dtTime)
                    .Second = String.Format("{0:ss}", dtTime)
                End With
                ExternalCertificateDate = validDateTemp.Copy()

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Reads the first Subject/Address text as the subject email address. With a Subject but no
        ''' Address it stores String.Empty, and with no Subject at all the property is not touched.
        ''' Both cases return True. If an exception is caught, the function ends without a Return
        ''' and so yields the Boolean default, False. LoadXml runs before the Try, so malformed XML
        ''' throws to the caller.
        ''' </summary>
        Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                              , ByVal oExternalCertificateInfo As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Dim oXmlDocument As New XmlDocument
            oXmlDocument.LoadXml(xmlMessage)
            Dim oNamespace As New XmlNamespaceManager(oXmlDocument.NameTable)
            oNamespace.AddNamespace("m", MessageNamespace)
            'Get the subject address
            Dim nodeNetWork As XmlNode
            Try
                nodeNetWork = oXmlDocument.SelectSingleNode("//Subject")
                If nodeNetWork Is Nothing = False Then
                    If oXmlDocument.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
                        oExternalCertificateInfo.SubjectEmailAddress = oXmlDocument.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If
                End If
                Return True
            Catch ex As Exception
                nodeNetWork = Nothing
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Reads single values under one HKEY_LOCAL_MACHINE key, opened read-only. A missing key gives
    ''' "". A missing value gives "" as well, because Convert.ToString of Nothing as Object returns
    ''' String.Empty. A non-string value such as a DWORD 3 comes back as its text, "3". Parsing the
    ''' result is left to callers.
    ''' </summary>
    Public Class CRegUtil
        Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
        Private Const DEBUG_KEY_NAME As String = "DebugLog"
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Private Const DELAY_KEY_NAME As String = "ApiDelay"
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        ''' <summary>
        ''' Each getter opens its own handle and closes it before returning, so no handle is held
        ''' between calls.
        ''' </summary>
        Public Shared Function getDebugRegistry() As String
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If key Is Nothing Then Return ""
            Dim debugLogStr As String = Convert.ToString(key.GetValue(DEBUG_KEY_NAME))
            key.Close()
            Return debugLogStr
        End Function

        Public Shared Function getApiRetryRegistry() As String
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If key Is Nothing Then Return ""
            Dim apiRetryStr As String = Convert.ToString(key.GetValue(RETRY_KEY_NAME))
            key.Close()
            Return apiRetryStr
        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If key Is Nothing Then Return ""
            Dim apiDelayStr As String = Convert.ToString(key.GetValue(DELAY_KEY_NAME))
            key.Close()
            Return apiDelayStr
        End Function

        ''' <summary>
        ''' Same pattern as the other getters, reading FWThreshold.
        ''' </summary>
        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If key Is Nothing Then Return ""
            Dim thresholdStr As String = Convert.ToString(key.GetValue(FILE_WRITE_KEY_NAME))
            key.Close()
            Return thresholdStr
        End Function
    End Class

    ''' <summary>
    ''' Resolves the two callback ports from the "Com" settings through CRegistry. A value that is
    ''' missing or not an integer is replaced by its default, which is saved so later reads see the
    ''' same number.
    ''' </summary>
    Public Class CSetting

        Private Const REG_SUB_KEY As String = "Com"
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        ''' <summary>
        ''' An empty or non-integer value becomes 51987 and is written back. A value that parses is
        ''' returned as is, with no port-range check. For example, "70000" is returned, while a
        ''' number too large for Integer fails TryParse and falls back to the default.
        ''' Convert.ToInt32 cannot fail here because TryParse has already accepted the string.
        ''' </summary>
        Public Shared Function GetDevReqPort() As Integer

            Dim reg As New v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            Dim devReqPort As String = Convert.ToString(reg.GetValue("DevReqPort"))

            If "".Equals(devReqPort) OrElse Integer.TryParse(devReqPort, Nothing) = False Then
                devReqPort = DEF_CALLBACK_PORT.ToString
                reg.SetValue("DevReqPort", devReqPort)
            End If

            Return Convert.ToInt32(devReqPort)
        End Function

        ''' <summary>
        ''' A missing or invalid SSL port becomes 51988 and is saved. Otherwise it is compared as
        ''' text with the resolved plain port, and if both equal 51987 the SSL port is moved to
        ''' 51988 so the two defaults never coincide. For example, both set to "51987" gives 51988,
        ''' while both set to "6000" is kept. Calling GetDevReqPort here may itself write the plain
        ''' default.
        ''' </summary>
        Public Shared Function GetDevReqPortSSL() As Integer

            Dim oCRegistry As New v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            Dim devReqPortSSL As String = Convert.ToString(oCRegistry.GetValue("DevReqPortSSL"))

            If "".Equals(devReqPortSSL) OrElse Integer.TryParse(devReqPortSSL, Nothing) = False Then
                devReqPortSSL = DEF_CALLBACK_PORT_SSL.ToString
                oCRegistry.SetValue("DevReqPortSSL", devReqPortSSL)
            Else
                Dim devReqPort As String = Convert.ToString(GetDevReqPort())
                ' The comparison is on strings, so a value TryParse accepts with surrounding
                ' spaces, such as " 51987", does not match and is kept.
                If devReqPortSSL.Equals(devReqPort) AndAlso devReqPortSSL.Equals(DEF_CALLBACK_PORT.ToString()) Then
                    devReqPortSSL = DEF_CALLBACK_PORT_SSL.ToString
                    oCRegistry.SetValue("DevReqPortSSL", devReqPortSSL)
                End If
            End If

            Return Convert.ToInt32(devReqPortSSL)
        End Function
    End Class


End Namespace
