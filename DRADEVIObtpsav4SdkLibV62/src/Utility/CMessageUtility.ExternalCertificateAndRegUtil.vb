' Parses device XML messages into certificate info objects, shifts certificate timestamps between
' time zones, and reads numeric settings stored as registry strings. The certificate parsers load
' the message once and search the whole document with XPath, writing found text, or fixed
' defaults, into the object passed in. The time conversion turns offsets of the form hours:minutes
' into decimal hours and adds them to a date built from the string fields. CRegUtil opens one
' fixed LocalMachine key read-only on every call, while CSetting falls back to default callback
' ports and writes those defaults back into its registry subkey.
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent


Namespace Utility
    Partial Public Class CMessageUtility

#Region "SetExternalCertificateInfo"
        ''' <summary>
        ''' SetExternalCertificateInfo
        ''' </summary>
        ''' <param name="xmlMessage">inxml</param>
        ''' <param name="MessageNamespace">strNameSpace</param>
        ''' <param name="ExternalCertificateInfo">ref CExternalCertificateInfo</param>
        ''' <param name="sType">String</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetExternalCertificate( _
               ByVal xmlMessage As String, _
               ByVal MessageNamespace As String, _
               ByRef ExternalCertificateInfo As CExternalCertificateInfo, _
               ByVal sType As String, ByVal DateTimeSetting As CDateTimeSetting) As Boolean

            Dim xmlDoc As XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc = New XmlDocument
            ' LoadXml runs outside the Try, so a message that is not well-formed XML throws to the
            ' caller instead of being swallowed below.
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                Dim xmlNode As XmlNode
                ' None of the queries pass the namespace manager, so every "//" path matches only
                ' unprefixed elements in no namespace, at any depth.
                xmlNode = xmlDoc.SelectSingleNode("//ExternalCertificateInfo")

                ' When no ExternalCertificateInfo element exists, the object passed in is left
                ' exactly as it was, CertType included.
                If xmlNode IsNot Nothing Then
                    ExternalCertificateInfo.CertType = sType
                    ' CertId is read with no presence check; if it is missing, the exception is
                    ' swallowed by the empty Catch, leaving CertType set and every later field
                    ' unchanged.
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

                    ' The ValidStart and ValidEnd paths are searched across the whole document,
                    ' not only under ExternalCertificateInfo, so the first match anywhere wins.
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

                    ' Time parts default to "0" while date parts default to "", so a date given
                    ' without a time reads as midnight.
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


                    ' Same pattern as ValidStart, with the same "" and "0" defaults.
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
            End Try

        End Function
#End Region

#Region "Convert GMT Date Time"
        ''' <summary>
        ''' Convert GMT Date Time
        ''' </summary>
        ''' <param name="ExternalCertificateDate"></param>
        ''' <param name="DateTimeSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As CValidDate, _
                                  ByVal DateTimeSetting As CDateTimeSetting _
                                  ) As Boolean
            Dim dDateGMT As Date = New Date()
            Dim stMinute As String
            Dim stgmtDiff As String
            ' The "zzz" format gives this machine's current UTC offset, e.g. "+09:00" or "-03:30".
            Dim stlocalGmt As String = String.Format("{0:zzz}", System.DateTime.Now)
            Dim stGMT As String = String.Empty
            Dim oValidDate As CValidDate = New CValidDate
            stMinute = String.Empty
            stgmtDiff = String.Empty
            Try
                ' The minute part is remapped to a decimal fraction so that replacing ":" with "."
                ' later yields decimal hours: "+05:30" becomes "+05:5" (5.5 h), "+05:45" becomes
                ' "+05:75", "+05:15" becomes "+05:25", and "+09:00" stays "+09.00" (9 h).
                Dim stlocalGmtArray() As String = stlocalGmt.Split(":")
                If stlocalGmtArray(1) = "30" Then
                    stlocalGmtArray(1) = "5"
                    stlocalGmt = stlocalGmtArray(0) & ":" & stlocalGmtArray(1)
                ElseIf stlocalGmtArray(1) = "45" Then
                    stlocalGmtArray(1) = "75"
                    stlocalGmt = stlocalGmtArray(0) & ":" & stlocalGmtArray(1)
                ElseIf stlocalGmtArray(1) = "15" Then
                    stlocalGmtArray(1) = "25"
                    stlocalGmt = stlocalGmtArray(0) & ":" & stlocalGmtArray(1)
                End If

                oValidDate = ExternalCertificateDate.Copy

                With oValidDate
                    ' CInt on each string field throws when a field is empty or out of range, for
                    ' example the "" defaults set by SetExternalCertificate; the Catch then
                    ' returns False.
                    dDateGMT = New Date(CInt(oValidDate.Year), CInt(oValidDate.Month), CInt(oValidDate.Day), CInt(oValidDate.Hour), CInt(oValidDate.Minute), CInt(oValidDate.Second))
                    ' Only a minute value of "30" is remapped here, to "5", so "5" and "30" become
                    ' "5.5" hours.
                    stMinute = DateTimeSetting.ComDateTime.TimeZone2.Minute
                    If stMinute = "30" Then
                        stMinute = "5"
                    End If
                    ' For EAST the configured offset is subtracted, then the local offset is
                    ' added. Example: EAST, Hour 5, Minute 30 on a machine at "+09:00" gives -5.5
                    ' + 9 = +3.5 hours, so 2020-01-01 10:00:00 becomes 13:30:00.
                    If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "EAST" Then
                        stgmtDiff = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, stMinute)
                        ' AddHours receives a String here, so the value is converted to Double
                        ' implicitly before it is added.
                        dDateGMT = dDateGMT.AddHours(stgmtDiff)
                        dDateGMT = dDateGMT.AddHours(stlocalGmt.Replace(":", "."))
                    ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "WEST" Then
                        ' For WEST the configured offset is added rather than subtracted, and then
                        ' the local offset is added as for EAST.
                        stgmtDiff = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, stMinute)
                        dDateGMT = dDateGMT.AddHours(stgmtDiff)
                        dDateGMT = dDateGMT.AddHours(stlocalGmt.Replace(":", "."))
                    Else
                        ' Any other direction value leaves ExternalCertificateDate untouched and
                        ' reports failure.
                        Return False
                    End If
                End With
                ' The result starts from a fresh Copy of the input, so only the six date and time
                ' fields are replaced and any other members keep the input's values.
                oValidDate = ExternalCertificateDate.Copy
                oValidDate.Year = String.Format("{0:yyyy}", dDateGMT)
                oValidDate.Month = String.Format("{0:MM}", dDateGMT)
                oValidDate.Day = String.Format("{0:dd}", dDateGMT)
                oValidDate.Hour = String.Format("{0:HH}", dDateGMT)
                oValidDate.Minute = String.Format("{0:mm}", dDateGMT)
                oValidDate.Second = String.Format("{0:ss}", dDateGMT)
                ' The ByRef argument is replaced only on this success path; on False it still
                ' holds the original date.
                ExternalCertificateDate = oValidDate.Copy
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "SetExternalCertificateDetails"

        ''' <summary>
        ''' SetExternal Certificate Details
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="oExternalCertificateInfo"></param>
        ''' <returns></returns>
        ''' <remarks>Set Message For External Certificate Details</remarks>
        Public Shared Function SetExternalCertificateDetails( _
          ByVal xmlMessage As String, _
          ByVal MessageNamespace As String, _
          ByVal oExternalCertificateInfo As CExternalCertificateInfo _
          ) As Boolean

            Dim xmlDoc As XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc = New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Try
                ' Only the first Subject element found anywhere in the document is considered, and
                ' its Address text becomes SubjectEmailAddress.
                xmlNode = xmlDoc.SelectSingleNode("//Subject")
                If xmlNode IsNot Nothing Then
                    If xmlDoc.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
                        ' When Subject exists but Address has no text, the field is reset to an
                        ' empty string rather than left with an older value.
                        oExternalCertificateInfo.SubjectEmailAddress = xmlDoc.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If

                End If

                ' True is returned whether or not a Subject element was found, so True alone does
                ' not show that the address was set.
                Return True
            Catch ex As Exception
                ' After an exception the function ends without an explicit Return, so it yields
                ' the Boolean default, False.
                xmlNode = Nothing
            End Try
        End Function
#End Region

    End Class

    Public Class CRegUtil
        ''' <summary>
        ''' Every getter below opens this LocalMachine key read-only, reads one named value, and
        ''' closes it again.
        ''' </summary>
        Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
        Private Const DEBUG_KEY_NAME As String = "DebugLog"
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Private Const DELAY_KEY_NAME As String = "ApiDelay"
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        ''' <summary>
        ''' PSW's DebugLog Check From Registory　
        ''' </summary>
        ''' <returns>String DebugLog（Nothing:UnSet、Off、or Other:その他 On）</returns>
        ''' <remarks></remarks>
        Public Shared Function getDebugRegistry() As String
            Dim regParentKey As Microsoft.Win32.RegistryKey
            regParentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regParentKey Is Nothing Then
                ' An absent key returns "", the same result as an absent value, because
                ' Convert.ToString turns Nothing into an empty string.
                Return ""
            End If

            Dim strValue As String
            ' Any stored value type is turned into its string form, for example a DWORD 1 becomes
            ' "1"; callers have to parse it themselves.
            strValue = Convert.ToString(regParentKey.GetValue(DEBUG_KEY_NAME))
            ' The key is closed only when GetValue returns normally.
            regParentKey.Close()
            Return strValue
        End Function

        ''' <summary>
        ''' PSW's API Retry Cnt　From Registory　
        ''' </summary>
        ''' <returns>String APIリトライ回数</returns>
        ''' <remarks></remarks>
        Public Shared Function getApiRetryRegistry() As String
            Dim regParentKey As Microsoft.Win32.RegistryKey
            ' Same read as getDebugRegistry, but for the retry count value.
            regParentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regParentKey Is Nothing Then
                Return ""
            End If

            Dim strValue As String
            strValue = Convert.ToString(regParentKey.GetValue(RETRY_KEY_NAME))
            regParentKey.Close()
            Return strValue
        End Function

        ''' <summary>
        ''' PSW's API Delay　From Registory　
        ''' </summary>
        ''' <returns>String API Delay</returns>
        ''' <remarks></remarks>
        Public Shared Function getApiDelayRegistry() As String
            Dim regParentKey As Microsoft.Win32.RegistryKey
            ' Same read as getDebugRegistry, but for the delay value.
            regParentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regParentKey Is Nothing Then
                Return ""
            End If

            Dim strValue As String
            strValue = Convert.ToString(regParentKey.GetValue(DELAY_KEY_NAME))
            regParentKey.Close()
            Return strValue
        End Function

        ''' <summary>
        ''' PSW's File Write Threshold　From Registory　
        ''' </summary>
        ''' <returns>String File Write Threshold</returns>
        ''' <remarks></remarks>
        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim regParentKey As Microsoft.Win32.RegistryKey
            ' Same read as getDebugRegistry, but for the file write threshold value.
            regParentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regParentKey Is Nothing Then
                Return ""
            End If

            Dim strValue As String
            strValue = Convert.ToString(regParentKey.GetValue(FILE_WRITE_KEY_NAME))
            regParentKey.Close()
            Return strValue
        End Function

    End Class

    Public Class CSetting
        ''' <summary>
        ''' Both port settings are stored under this subkey through CRegistry.
        ''' </summary>
        Private Const REG_SUB_KEY As String = "Com"
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        Public Shared Function GetDevReqPort() As Integer
            Dim reg As DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry
            Dim port As String
            reg = New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            port = Convert.ToString(reg.GetValue("DevReqPort"))
            ' An empty value or one Integer.TryParse rejects is treated as unset; the parsed
            ' result is discarded and only its validity matters.
            If "".Equals(port) OrElse (Not Integer.TryParse(port, Nothing)) Then
                port = DEF_CALLBACK_PORT.ToString()
                ' The default is written back, so later reads find 51987 stored.
                reg.SetValue("DevReqPort", port)
            End If
            Return Convert.ToInt32(port)
        End Function

        Public Shared Function GetDevReqPortSSL() As Integer
            Dim reg As DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry
            Dim ssl_port As String
            reg = New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            ssl_port = Convert.ToString(reg.GetValue("DevReqPortSSL"))
            If "".Equals(ssl_port) OrElse (Not Integer.TryParse(ssl_port, Nothing)) Then
                ssl_port = DEF_CALLBACK_PORT_SSL.ToString()
                reg.SetValue("DevReqPortSSL", ssl_port)
            Else
                Dim req_port As String
                ' Calling GetDevReqPort can itself write the plain port's default into the
                ' registry as a side effect.
                req_port = Convert.ToString(GetDevReqPort())
                ' The SSL port is moved to 51988 only when it equals the plain port and both are
                ' the default 51987. Example: both stored as "51987" gives 51988, which is saved;
                ' both stored as "6000" are left alone.
                If ssl_port.Equals(req_port) AndAlso ssl_port.Equals(DEF_CALLBACK_PORT.ToString()) Then
                    ssl_port = DEF_CALLBACK_PORT_SSL.ToString()
                    reg.SetValue("DevReqPortSSL", ssl_port)
                End If
            End If
            ' Every path leaves ssl_port holding a string that parses as an integer, so this
            ' conversion does not fail.
            Return Convert.ToInt32(ssl_port)
        End Function
    End Class
End Namespace
