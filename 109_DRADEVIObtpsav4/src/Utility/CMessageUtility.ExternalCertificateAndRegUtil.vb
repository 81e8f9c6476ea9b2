' Reads device reply XML into data objects and supplies settings kept in the registry. The
' CMessageUtility part loads each message string into a new XmlDocument, copies values found by
' XPath into the passed objects, and returns True or False. SetExternalCertificateInfo splits a
' message into its certificate elements and hands each one's XML to SetExternalCertificate.
' ConvertGMTDateTime shifts a certificate date by the device time zone and the host's local
' offset. CRegUtil reads string values from one HKLM key, and CSetting returns callback ports,
' writing defaults back when a stored value is missing or not an integer.
Imports System
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV54


Namespace Utility

    Partial Public Class CMessageUtility


#Region "v5.2 (Android Panel)"

        ''' <summary>
        ''' Set Device Network Setting for android panel for v4.1
        ''' </summary>
        ''' <param name="xmlMessage">Message that contains xml Device Network Setting information</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="DeviceNetworkSetting">Device Network Setting Object.</param>
        ''' <returns>Returns false or true.</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' LoadXml is outside any Try, so a malformed message raises an exception to the caller
            ' instead of returning False.
            Dim myxmldoc As XmlDocument = New System.Xml.XmlDocument
            myxmldoc.LoadXml(xmlMessage)
            ' It is read before the AndroidPanel check, and a missing Pswc/Enable element returns
            ' False before any other field is set.
            Dim pswcEnableNode As System.Xml.XmlNode = myxmldoc.SelectSingleNode("//Pswc/Enable")
            If (pswcEnableNode Is Nothing) Then
                Return False
            End If
            DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

            'Create a Namespace Manager and add the namespace to it
            Dim oMsgNS As New System.Xml.XmlNamespaceManager(myxmldoc.NameTable)
            oMsgNS.AddNamespace("m", MessageNamespace)

            ' The AndroidPanel element is optional: without it the method returns True with only
            ' PswcEnable set.
            Dim oApNode As System.Xml.XmlNode = myxmldoc.SelectSingleNode("//AndroidPanel")

            If oApNode IsNot Nothing Then
                ' The whole AndroidPanel element, taken from its OuterXml, is deserialized as
                ' CAndroidPanel. No Try wraps this call, so a deserialization exception reaches
                ' the caller.
                Dim xmlSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.Network.CAndroidPanel))
                Dim ap As Object = xmlSerial.Deserialize(New System.IO.StringReader(oApNode.OuterXml))

                If ap IsNot Nothing Then
                    DeviceNetworkSetting.AndroidPanel = CType(ap, DataObjectV54.Device.AdminSetting.Network.CAndroidPanel)
                    Return True
                End If

                ' Reached only when Deserialize yields Nothing, and PswcEnable has already been
                ' written by then.
                Return False
            End If

            Return True

        End Function

#End Region

#Region "7.1.xx - External Certificate Information"

        ''' <summary>
        ''' Set External Certificate Information
        ''' </summary>
        ''' <param name="xmlMessage">Message that contains xml Device Information</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="oExternalCertificateInfoList">Contains completed Certificate Information</param>
        ''' <param name="sType">Type of Cert</param>
        ''' <returns>true or false</returns>
        Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String,
            ByRef oExternalCertificateInfoList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.CExternalCertificateInfoList,
            ByVal sType As String,
            ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            Dim myxmldoc As XmlDocument = New System.Xml.XmlDocument
            Dim oExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo = Nothing

            myxmldoc.LoadXml(xmlMessage)

            'Create a Namespace Manager and add the namespace to it
            Dim oMsgNS As New System.Xml.XmlNamespaceManager(myxmldoc.NameTable)
            oMsgNS.AddNamespace("m", MessageNamespace)
            Dim oExternalCertificateInfoNodes As XmlNodeList
            Dim oExternalCertificateInfoNode As XmlNode

            Try
                ' The "//" path matches ExternalCertificateInfo elements at any depth and in
                ' document order, so the list gains one entry per element found.
                oExternalCertificateInfoNodes = myxmldoc.SelectNodes("//ExternalCertificateInfo")

                ' With no matches the loop is skipped and True is returned with the list
                ' unchanged; entries already in the list are kept, since items are only appended.
                If oExternalCertificateInfoNodes Is Nothing Then Return False

                For Each oCertificateNode As XmlNode In oExternalCertificateInfoNodes
                    oExternalCertificateInfo = New DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo()
                    ' Each element's OuterXml is parsed again so that the "//" queries inside
                    ' SetExternalCertificate see only that certificate. Its Boolean result is
                    ' ignored, so a certificate that failed partway is still added.
                    SetExternalCertificate(oCertificateNode.OuterXml, MessageNamespace,
                                           oExternalCertificateInfo, sType, DateTimeSetting)
                    'Add it to the list
                    oExternalCertificateInfoList.Add(oExternalCertificateInfo)
                Next

                'Return True if completed
                Return True
            Catch ex As Exception
                ' On an exception the function ends without a Return and so yields the Boolean
                ' default False; certificates added before the failure stay in the list.
                oExternalCertificateInfoNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Set Single External Certificate Information
        ''' </summary>
        ''' <param name="xmlMessage">Message that contains xml Device Information</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="ExternalCertificateInfo">Contains completed Certificate Information</param>
        ''' <param name="sType">Type of Cert</param>
        ''' <returns>true or false</returns>
        Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, ByVal MessageNamespace As String,
            ByRef ExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo,
            ByVal sType As String,
            ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            Dim myxmldoc As XmlDocument = New System.Xml.XmlDocument
            myxmldoc.LoadXml(xmlMessage)

            'Create a Namespace Manager and add the namespace to it
            Dim oMsgNS As New System.Xml.XmlNamespaceManager(myxmldoc.NameTable)
            oMsgNS.AddNamespace("m", MessageNamespace)

            Try
                ' Within the reparsed fragment this matches the root element. If it is absent, no
                ' field is set and True is still returned.
                Dim SingleNode As XmlNode = myxmldoc.SelectSingleNode("//ExternalCertificateInfo")
                If SingleNode IsNot Nothing Then
                    ExternalCertificateInfo.CertType = sType
                    ' CertId is required: when it is missing, SelectSingleNode gives Nothing,
                    ' .Value throws, and the Catch makes the function return False, with CertType
                    ' already set.
                    ExternalCertificateInfo.CertId = myxmldoc.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value
                    ' Optional Issuer and Subject fall back to an empty string.
                    If myxmldoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing Then
                        ExternalCertificateInfo.Issuer = myxmldoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                    Else
                        ExternalCertificateInfo.Issuer = ""
                    End If
                    If myxmldoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing Then
                        ExternalCertificateInfo.Subject = myxmldoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                    Else
                        ExternalCertificateInfo.Subject = ""
                    End If
                    ' The date paths are not anchored under ExternalCertificateInfo, so the first
                    ' ValidStart anywhere in the fragment is used; a missing Year, Month or Day
                    ' becomes an empty string.
                    If myxmldoc.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Year = myxmldoc.SelectSingleNode("//ValidStart/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Year = ""
                    End If
                    If myxmldoc.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Month = myxmldoc.SelectSingleNode("//ValidStart/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Month = ""
                    End If
                    If myxmldoc.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Day = myxmldoc.SelectSingleNode("//ValidStart/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Day = ""
                    End If

                    ' Missing time parts default to "0" rather than to an empty string, so a
                    ' certificate that gives only a date reads as midnight.
                    If myxmldoc.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Hour = myxmldoc.SelectSingleNode("//ValidStart/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Hour = "0"
                    End If

                    If myxmldoc.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Minute = myxmldoc.SelectSingleNode("//ValidStart/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Minute = "0"
                    End If

                    If myxmldoc.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidStart.Second = myxmldoc.SelectSingleNode("//ValidStart/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidStart.Second = "0"
                    End If

                    ' ValidEnd uses the same defaults as ValidStart: empty date parts and "0" time
                    ' parts.
                    If myxmldoc.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Year = myxmldoc.SelectSingleNode("//ValidEnd/Year/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Year = ""
                    End If
                    If myxmldoc.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Month = myxmldoc.SelectSingleNode("//ValidEnd/Month/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Month = ""
                    End If
                    If myxmldoc.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Day = myxmldoc.SelectSingleNode("//ValidEnd/Day/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Day = ""
                    End If

                    If myxmldoc.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Hour = myxmldoc.SelectSingleNode("//ValidEnd/Hour/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Hour = "0"
                    End If

                    If myxmldoc.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Minute = myxmldoc.SelectSingleNode("//ValidEnd/Minute/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Minute = "0"
                    End If

                    If myxmldoc.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing Then
                        ExternalCertificateInfo.ValidEnd.Second = myxmldoc.SelectSingleNode("//ValidEnd/Second/text()").Value
                    Else
                        ExternalCertificateInfo.ValidEnd.Second = "0"
                    End If
                End If

                ' Any exception in the block skips this Return, so the function yields the Boolean
                ' default False.
                Return True
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Shifts a certificate date from device time to host local time. It subtracts the device
        ''' zone offset (EAST) or adds it (WEST), then adds the host's current UTC offset. For
        ''' example, 2020-01-01 12:00:00 with an EAST device zone of Hour "9" and Minute "00" gives
        ''' "-9.00", so 03:00. A host offset of "+05:30" then becomes "+05.5", so the result is
        ''' 08:30:00.
        ''' </summary>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CValidDate,
                                                   ByVal DateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            Dim dateToConvert As DateTime = New DateTime()
            Dim newGmtMinute As String
            Dim newGmtHour As String
            Dim nowTimeWithGmtOffset As DateTime = CDate(Now)

            ' The zzz format gives the host's UTC offset at the moment of the call, such as
            ' "+05:30" or "-08:00". Daylight saving therefore follows the call time, not the
            ' certificate date.
            Dim gmtOffset As String = String.Format("{0:zzz}", nowTimeWithGmtOffset)

            'Convert hours to decimal, then convert back to string for date difference
            Dim GmtOffsetDiff As String = String.Empty
            Dim NewExternalCertificateDate As DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CValidDate = New DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CValidDate()

            newGmtMinute = String.Empty
            newGmtHour = String.Empty

            ' Empty or non-numeric date strings make the DateTime constructor throw. The Catch
            ' turns that into False without reassigning the ByRef date.
            Try
                Dim GmtOffsetArr = gmtOffset.Split(":")

                ' Host offset minutes are mapped to hour fractions the same way as the device
                ' minutes, so "+05:45" becomes "+05:75" and later parses as 5.75. "00" is left
                ' alone and parses as a whole hour.
                If GmtOffsetArr(1) = "30" Then
                    GmtOffsetArr(1) = "5"
                    gmtOffset = String.Concat(GmtOffsetArr(0), ":", GmtOffsetArr(1))
                ElseIf GmtOffsetArr(1) = "45" Then
                    GmtOffsetArr(1) = "75"
                    gmtOffset = String.Concat(GmtOffsetArr(0), ":", GmtOffsetArr(1))
                ElseIf GmtOffsetArr(1) = "15" Then
                    GmtOffsetArr(1) = "25"
                    gmtOffset = String.Concat(GmtOffsetArr(0), ":", GmtOffsetArr(1))
                End If

                'Create a copy of the current object so I do not modify the original
                NewExternalCertificateDate = ExternalCertificateDate.Copy

                'Grab the values
                With NewExternalCertificateDate
                    'convert the current object into an actual DateTime type
                    dateToConvert = New DateTime(.Year, .Month, .Day, .Hour, .Minute, .Second)

                    'Get the Current GMT offset minute
                    newGmtMinute = DateTimeSetting.ComDateTime.TimeZone2.Minute
                    ' Device minutes of "30", "45" and "15" are rewritten as fractions of an hour,
                    ' so that 9:30 becomes "9.5". Other minute values are joined after the dot as they are.
                    If newGmtMinute = "30" Then
                        newGmtMinute = "5"
                    ElseIf newGmtMinute = "45" Then
                        newGmtMinute = "75"
                    ElseIf newGmtMinute = "15" Then
                        newGmtMinute = "25"
                    End If


                    'Perform datetime calculation to add the hours/minutes
                    If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "EAST" Then
                        ' EAST subtracts the device offset and WEST adds it. Any other direction
                        ' returns True before the date is reassigned, leaving it as passed. A
                        ' Nothing direction throws at ToUpper and ends in False.
                        GmtOffsetDiff = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, newGmtMinute)
                        dateToConvert = dateToConvert.AddHours(Double.Parse(GmtOffsetDiff, System.Globalization.CultureInfo.InvariantCulture))
                        ' The host offset is added in both branches. InvariantCulture keeps the
                        ' dot as the decimal separator whatever the host culture is.
                        dateToConvert = dateToConvert.AddHours(Double.Parse(gmtOffset.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                    ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "WEST" Then
                        GmtOffsetDiff = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, newGmtMinute)
                        dateToConvert = dateToConvert.AddHours(Double.Parse(GmtOffsetDiff, System.Globalization.CultureInfo.InvariantCulture))
                        dateToConvert = dateToConvert.AddHours(Double.Parse(gmtOffset.Replace(":", "."), System.Globalization.CultureInfo.InvariantCulture))
                    Else
                        'Do nothing
                        Return True
                    End If

                    ' Get the Dates from the new DateTime Value
                    .Year = String.Format("{0:yyyy}", dateToConvert)
                    ' Fields are written back zero-padded on a 24-hour clock, for example month 3
                    ' as "03" and 3 PM as "15".
                    .Month = String.Format("{0:MM}", dateToConvert)
                    .Day = String.Format("{0:dd}", dateToConvert)
                    .Hour = String.Format("{0:HH}", dateToConvert)
                    .Minute = String.Format("{0:mm}", dateToConvert)
                    .Second = String.Format("{0:ss}", dateToConvert)
                End With

                ' The ByRef date is reassigned only after all six fields have been rewritten.
                ExternalCertificateDate = NewExternalCertificateDate.Copy

            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "Details"

        ''' <summary>
        ''' Populate Object with External Certificate Subject Details
        ''' </summary>
        ''' <param name="xmlMessage">Message that contains xml Device Information</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="oExternalCertificateInfo">Contains completed Certificate Information</param>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, _
                                                         ByVal MessageNamespace As String, _
                                                         ByVal oExternalCertificateInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Boolean

            Dim myxmldoc As XmlDocument = New System.Xml.XmlDocument

            myxmldoc.LoadXml(xmlMessage)

            'Create a Namespace Manager and add the namespace to it
            Dim oMsgNS As New System.Xml.XmlNamespaceManager(myxmldoc.NameTable)
            oMsgNS.AddNamespace("m", MessageNamespace)
            Dim oSubjectNode As XmlNode

            Try
                ' Only the first Subject element anywhere in the message is checked. With none,
                ' SubjectEmailAddress is left untouched and True is returned.
                oSubjectNode = myxmldoc.SelectSingleNode("//Subject")

                If oSubjectNode IsNot Nothing Then
                    ' A Subject without Address text sets SubjectEmailAddress to String.Empty.
                    If myxmldoc.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
                        oExternalCertificateInfo.SubjectEmailAddress = myxmldoc.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If
                End If

                'return true
                Return True
            Catch ex As Exception
                ' An exception ends the function without a Return, so it yields False.
                oSubjectNode = Nothing
            End Try

        End Function

#End Region

    End Class

#Region "CRegUtil"
    ''' <summary>
    ''' Each getter opens the same HKLM key read-only, reads one named value and returns it as a
    ''' string, or "" when the key is missing. Callers must parse the text themselves.
    ''' </summary>
    Public Class CRegUtil

        Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
        Const DEBUG_KEY_NAME As String = "DebugLog"
        Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Const DELAY_KEY_NAME As String = "ApiDelay"
        Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        Public Shared Function getDebugRegistry() As String
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (reg Is Nothing) Then Return ""
            ' A missing value makes GetValue return Nothing, which Convert.ToString turns into "".
            ' A DWORD value comes back as its decimal text, for example 3 as "3".
            Dim sDebug As String = Convert.ToString(reg.GetValue(DEBUG_KEY_NAME))
            reg.Close()
            Return sDebug
        End Function

        Public Shared Function getApiRetryRegistry() As String
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (reg Is Nothing) Then Return ""
            ' Same pattern as getDebugRegistry, for the ApiRetryCnt value.
            Dim sDebug As String = Convert.ToString(reg.GetValue(RETRY_KEY_NAME))
            reg.Close()
            Return sDebug
        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (reg Is Nothing) Then Return ""
            ' Same pattern as getDebugRegistry, for the ApiDelay value.
            Dim sDebug As String = Convert.ToString(reg.GetValue(DELAY_KEY_NAME))
            reg.Close()
            Return sDebug
        End Function

        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (reg Is Nothing) Then Return ""
            ' Same pattern as getDebugRegistry, for the FWThreshold value.
            Dim sFile As String = Convert.ToString(reg.GetValue(FILE_WRITE_KEY_NAME))
            reg.Close()
            Return sFile
        End Function


    End Class
#End Region

#Region "CSetting"
    ''' <summary>
    ''' Returns the HTTP and HTTPS callback ports from the "Com" sub key and replaces stored entries
    ''' that are missing or not integers with defaults.
    ''' </summary>
    Public Class CSetting

        ''' Registry's Sub key for Library
        Private Const REG_SUB_KEY As String = "Com"

        ''' Default Port Number of Callback from Device
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        ''' <summary>
        ''' HTTPS default, kept different from DEF_CALLBACK_PORT; GetDevReqPortSSL relies on this
        ''' when both ports are stored as the same value.
        ''' </summary>
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        ''' <summary>
        ''' Get Come Back Port(http)
        ''' </summary>
        ''' <returns>Port Number</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevReqPort() As Integer
            Dim oReg As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)

            Dim sPort As String = Convert.ToString(oReg.GetValue("DevReqPort"))
            ' An empty or non-integer value is replaced by 51987 and written back through
            ' SetValue. TryParse does not check the port range, so "70000" is returned as it is.
            If ("".Equals(sPort) OrElse Not Integer.TryParse(sPort, Nothing)) Then
                sPort = DEF_CALLBACK_PORT.ToString()
                oReg.SetValue("DevReqPort", sPort)
            End If
            ' TryParse has already accepted the text or it was replaced by the default, so this
            ' conversion does not fail on it.
            Return Convert.ToInt32(sPort)
        End Function

        ''' <summary>
        ''' Get Come Back Port(https)
        ''' </summary>
        ''' <returns>Port Number</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim oReg As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)

            Dim sPort As String = Convert.ToString(oReg.GetValue("DevReqPortSSL"))
            Dim additionalPort As String
            ' An empty or non-integer HTTPS value is replaced by 51988 and written back, without
            ' comparing it to the HTTP port.
            If ("".Equals(sPort) OrElse Not Integer.TryParse(sPort, Nothing)) Then
                sPort = DEF_CALLBACK_PORT_SSL.ToString()
                oReg.SetValue("DevReqPortSSL", sPort)
            Else 'TFS 8932 Does port match for Http?
                ' Reading the HTTP port here may itself write the HTTP default. When both ports
                ' are stored as "51987", the HTTPS port is moved to 51988 and saved. A shared
                ' non-default value such as "8080" is left alone and returned for both.
                additionalPort = Convert.ToString(GetDevReqPort())
                If sPort.Equals(additionalPort) Then
                    If sPort.Equals(DEF_CALLBACK_PORT.ToString) Then
                        sPort = DEF_CALLBACK_PORT_SSL.ToString
                        oReg.SetValue("DevReqPortSSL", sPort)
                    End If
                End If
            End If
            Return Convert.ToInt32(sPort)
        End Function

    End Class
#End Region

End Namespace
