' Turns device setting objects into XML message fragments, and fills setting objects back in from
' device response XML. Most Get functions serialize an object with
' CXmlSerializeUtility.GetSerializedXml and load the text into an XmlDocument. They then put an
' ArraySize count before the repeated elements and return the inner XML of a container element,
' sometimes with element names rewritten. The other members build operation-level XML by hand,
' escape text for HTML, switch off program-key header/footer stamps, and turn en-US decimal
' strings into current-culture text. The two Set functions copy values from a response into
' objects passed ByRef. Most failures come back as Nothing or False, but the hand-built and
' response-parsing paths can still throw.
Imports System.Xml
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Returns the SingleSignOnService XML with an ArraySize added, followed directly by a
        ''' second GetSerializedXml result for target itself, serialized with the same type
        ''' argument; the two strings are simply concatenated. Any exception returns Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As CDeviceNetworkSetting _
                                                                           , ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument

            Try
                ' The XPath queries below use unprefixed names, so they match only elements that
                ' the serializer wrote in no namespace.
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.SingleSignOnService, GetType(Network.CSingleSignOnService), MessageNamespace)
                ' A malformed or empty serialization makes LoadXml throw, and the Catch then
                ' returns Nothing.
                doc.LoadXml(xmlStr)

                ' The ArraySize element holds the number of SecurityContext entries and goes in as
                ' the first child of their parent.
                Dim xmlNl As XmlNodeList = doc.SelectNodes("//SecurityContextList/SecurityContext")
                ' ArraySize is added only when at least one SecurityContext element exists.
                If xmlNl.Count > 0 Then
                    Dim Xmlnp As XmlNode = xmlNl(0).ParentNode
                    Dim xmlne As XmlElement = doc.CreateElement("ArraySize")
                    ' For example, three SecurityContext elements give <ArraySize>3</ArraySize> as
                    ' the new first child of SecurityContextList.
                    xmlne.InnerText = xmlNl.Count.ToString
                    Xmlnp.InsertBefore(xmlne, Xmlnp.FirstChild)
                End If

                ' InnerXml is read after the insertion, so the returned text includes the added
                ' ArraySize element.
                xmlStr = doc.InnerXml
                xmlStr = xmlStr & CXmlSerializeUtility.GetSerializedXml(target, GetType(Network.CSingleSignOnService), MessageNamespace)

                Return xmlStr
            Catch ex As Exception
                ' Callers must check for Nothing, because no error detail is passed on.
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Serializes target.WindowsNetwork, counts SmbPrinter and Server elements, and returns the
        ''' children of WindowsNetwork with some element names rewritten. IsPKI controls only the
        ''' NtlmSetting rename.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As CDeviceNetworkSetting _
                                                                      , ByVal MessageNamespace As String _
                                                                      , ByVal IsPKI As Boolean) As String

            Dim doc As New XmlDocument
            Dim xmlNl As XmlNodeList
            Dim Xmlnp As XmlNode
            Try
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.WindowsNetwork, GetType(Network.CWindowsNetwork), MessageNamespace)
                doc.LoadXml(xmlStr)
                ' xmlN is built with the "m" prefix, but the queries below take no namespace
                ' manager and match unprefixed names.
                Dim xmlN As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xmlN.AddNamespace("m", MessageNamespace)

                ' Any failure in this inner block is swallowed and xmlStr keeps its last value. If
                ' WindowsNetwork is not found, the full original serialization is returned,
                ' without ArraySize or renames.
                Try
                    ' "//SmbPrinter" counts matches across the whole document, but ArraySize goes
                    ' only under the parent of the first match. Two printers under one list give
                    ' <ArraySize>2</ArraySize>.
                    xmlNl = doc.SelectNodes("//SmbPrinter")
                    If xmlNl.Count > 0 Then
                        Xmlnp = xmlNl(0).ParentNode
                        Dim xmlne As XmlElement = doc.CreateElement("ArraySize")
                        xmlne.InnerText = xmlNl.Count.ToString
                        Xmlnp.InsertBefore(xmlne, Xmlnp.FirstChild)
                    End If

                    ' "//Server" matches any element named Server at any depth, so servers under
                    ' different parents are added into one count placed under the first parent.
                    xmlNl = doc.SelectNodes("//Server")
                    If xmlNl.Count > 0 Then
                        Xmlnp = xmlNl(0).ParentNode
                        Dim xmlne As XmlElement = doc.CreateElement("ArraySize")
                        xmlne.InnerText = xmlNl.Count.ToString
                        Xmlnp.InsertBefore(xmlne, Xmlnp.FirstChild)
                    End If

                    ' Only the inner XML is kept, so the WindowsNetwork wrapper element itself is
                    ' dropped from the result.
                    xmlStr = doc.SelectSingleNode("//WindowsNetwork").InnerXml

                    ' These are plain substring replacements over the whole text, so start tags,
                    ' end tags and any text values holding these words are all changed. For
                    ' example, "<WinsServerList>" becomes "<ServerList>".
                    xmlStr = xmlStr.Replace("WinsServerList", "ServerList")
                    xmlStr = xmlStr.Replace("SmbServerSetting", "ServerSetting")
                    ' Only when IsPKI is True does NtlmSetting become SmbSetting; otherwise
                    ' NtlmSetting is kept as serialized.
                    If IsPKI Then
                        xmlStr = xmlStr.Replace("NtlmSetting", "SmbSetting")
                    End If

                Catch ex As Exception
                End Try

                Return xmlStr
            Catch ex As Exception
                ' Only failures in serialization, LoadXml or namespace setup reach here, because
                ' later failures are caught by the inner Try.
                Return Nothing
            Finally
                ' The Finally block runs after the return value is fixed and only clears local
                ' references, so it does not change the result.
                xmlNl = Nothing
                Xmlnp = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the WebDav serialization unchanged, with no ArraySize or renaming. A Nothing
        ''' target or a serializer exception yields Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As CDeviceNetworkSetting _
                                                              , ByVal MessageNamespace As String) As String
            Try
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.WebDav, GetType(Network.CWebDavSetting), MessageNamespace)

                Return xmlStr
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Same pattern as the WindowsNetwork builder: ArraySize counts ReferLicenceGroup elements,
        ''' and the children of ReferLicence are returned.
        ''' </summary>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As Permanent.CReferLicenceSetting _
                                                              , ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument
            Dim xmlNl As XmlNodeList
            Dim Xmlnp As XmlNode
            Try
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml( _
                    target, GetType(Permanent.CReferLicenceSetting), MessageNamespace)
                doc.LoadXml(xmlStr)
                Dim xmlN As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xmlN.AddNamespace("m", MessageNamespace)

                Try
                    ' If there are no ReferLicenceGroup elements, no ArraySize is added.
                    xmlNl = doc.SelectNodes("//ReferLicenceGroup")
                    If xmlNl.Count > 0 Then
                        Xmlnp = xmlNl(0).ParentNode
                        Dim xmlne As XmlElement = doc.CreateElement("ArraySize")
                        xmlne.InnerText = xmlNl.Count.ToString
                        Xmlnp.InsertBefore(xmlne, Xmlnp.FirstChild)
                    End If
                    ' If ReferLicence is missing, the inner Catch leaves xmlStr as the original
                    ' full serialization without the ArraySize.
                    xmlStr = doc.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception

                End Try

                Return xmlStr
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNl = Nothing
                Xmlnp = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Serializes a CTsi, counts its Tsi elements into ArraySize, and returns the children of
        ''' TsiConfiguration. If TsiConfiguration is absent, the unmodified serialization is
        ''' returned.
        ''' </summary>
        Public Shared Function GetTsi(ByVal target As Permanent.CTsi _
                                        , ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument
            Dim xmlNl As XmlNodeList
            Dim Xmlnp As XmlNode
            Try
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml( _
                    target, GetType(Permanent.CTsi), MessageNamespace)
                doc.LoadXml(xmlStr)
                Dim xmlN As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xmlN.AddNamespace("m", MessageNamespace)

                Try
                    ' For example, two Tsi elements give <ArraySize>2</ArraySize> before the first
                    ' Tsi's siblings.
                    xmlNl = doc.SelectNodes("//Tsi")
                    If xmlNl.Count > 0 Then
                        Xmlnp = xmlNl(0).ParentNode
                        Dim xmlne As XmlElement = doc.CreateElement("ArraySize")
                        xmlne.InnerText = xmlNl.Count.ToString
                        Xmlnp.InsertBefore(xmlne, Xmlnp.FirstChild)
                    End If
                    xmlStr = doc.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception
                End Try

                Return xmlStr
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNl = Nothing
                Xmlnp = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Plain serialization of the power settings with no post-processing; any exception gives
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetPowerSetting(ByVal target As Permanent.CPower _
                                , ByVal MessageNamespace As String) As String
            Try
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml( _
                    target, GetType(Permanent.CPower), MessageNamespace)

                Return xmlStr
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The patterns contain no regex metacharacters, so each replacement is literal. A Nothing
        ''' argument makes Regex.Replace throw ArgumentNullException. Single quotes are not escaped.
        ''' </summary>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' "&" must be replaced first; otherwise the "&" in the entities added below would be
            ' escaped again. For example, "a<b" becomes "a&lt;b", not "a&amp;lt;b".
            str = Regex.Replace(str, "&", "&amp;")
            ' Chr(34) is the double quote. For example, Tom "J" becomes Tom &quot;J&quot;.
            str = Regex.Replace(str, Chr(34), "&quot;")
            str = Regex.Replace(str, "<", "&lt;")
            str = Regex.Replace(str, ">", "&gt;")
            ' This step runs after the angle brackets are escaped, so the inserted <br> is not
            ' itself turned into &lt;br&gt;. Only the CR LF pair is matched; a lone LF or CR is
            ' left as is.
            str = Regex.Replace(str, vbCrLf, "<br>")

            Return str
        End Function

        ''' <summary>
        ''' For each program key whose header/footer stamp is enabled, finds the entry in source
        ''' with the same HeaderFooterID. If that entry's Enable is exactly "Off", the match is
        ''' case-sensitive, so "off" does not count. The stamp is then disabled and its ID cleared.
        ''' Only the items of Terget are changed; the collection reference is not replaced.
        ''' </summary>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As Permanent.CHeaderFooterInf, ByRef Terget As CProgramKeyCollection) As Boolean
            Try
                ' A Nothing collection counts as success, and nothing is changed.
                If Terget Is Nothing Then
                    Return True
                End If
                For Each ProgramKey1 As CProgramKey In Terget
                    If ProgramKey1.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = True Then
                        For Each Temp As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' Example: a key with ID "2" and a source entry with ID "2" and Enable
                            ' "Off" ends with IsEnable False and ID "". A Nothing ID on the key
                            ' throws, and the function returns False.
                            If ProgramKey1.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(Temp.HeaderFooterID) = True AndAlso Temp.Enable.Equals("Off") = True Then
                                ProgramKey1.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                ProgramKey1.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                ' Stops at the first matching entry, so later duplicates of the
                                ' same ID are not looked at.
                                Exit For
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' Keys processed before an exception stay changed; there is no rollback.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Rewrites numeric strings in a program key from en-US form ("." decimal) to the current
        ''' culture's form. For example, "12.50" becomes "12,5" under a comma-decimal culture and
        ''' "12.5" under en-US.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As CProgramKey) As Boolean
            Try
                ' Each field is parsed and written back in place, so calling this twice on one
                ' object is not a no-op. Under a comma-decimal culture, "12,5" parsed again as
                ' en-US reads the comma as a group separator, giving 125.
                With source.ScanConfiguration
                    With .OriginalSize
                        ' Empty or Nothing values are skipped and left as they are.
                        If String.IsNullOrEmpty(.Dimension.X) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_X As Double = Convert.ToDouble(Convert.ToString(.Dimension.X), CultureInfo.GetCultureInfo("en-Us"))
                            ' Formatting uses no group separators, so "1,234.5" comes back as
                            ' "1234.5" or "1234,5".
                            .Dimension.X = Convert.ToString(tmp_X, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Dimension.Y) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Y As Double = Convert.ToDouble(Convert.ToString(.Dimension.Y), CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.Y = Convert.ToString(tmp_Y, CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .Zoom.XYZoom
                        If String.IsNullOrEmpty(.X) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_X As Double = Convert.ToDouble(Convert.ToString(.X), CultureInfo.GetCultureInfo("en-Us"))
                            .X = Convert.ToString(tmp_X, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Y) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Y As Double = Convert.ToDouble(Convert.ToString(.Y), CultureInfo.GetCultureInfo("en-Us"))
                            .Y = Convert.ToString(tmp_Y, CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .OriginalErase
                        If String.IsNullOrEmpty(.Center) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_center As Double = Convert.ToDouble(Convert.ToString(.Center), CultureInfo.GetCultureInfo("en-Us"))
                            .Center = Convert.ToString(tmp_center, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Top) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Top As Double = Convert.ToDouble(Convert.ToString(.Top), CultureInfo.GetCultureInfo("en-Us"))
                            .Top = Convert.ToString(tmp_Top, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Bottom) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Bottom As Double = Convert.ToDouble(Convert.ToString(.Bottom), CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = Convert.ToString(tmp_Bottom, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Left) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Left As Double = Convert.ToDouble(Convert.ToString(.Left), CultureInfo.GetCultureInfo("en-Us"))
                            .Left = Convert.ToString(tmp_Left, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Right) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Right As Double = Convert.ToDouble(Convert.ToString(.Right), CultureInfo.GetCultureInfo("en-Us"))
                            .Right = Convert.ToString(tmp_Right, CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .Bind
                        If String.IsNullOrEmpty(.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Value As Double = Convert.ToDouble(Convert.ToString(.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Value = Convert.ToString(tmp_Value, CultureInfo.CurrentCulture)
                        End If
                    End With
                End With

                ' Same conversion for the position adjustments of the date, page and general
                ' stamps.
                With source.PrintConfiguration.TextPrintInfo
                    With .DateStamp.PositionAdjust
                        If String.IsNullOrEmpty(.Horizontal.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Horizontal As Double = Convert.ToDouble(Convert.ToString(.Horizontal.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(tmp_Horizontal, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Vertical.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Vertical As Double = Convert.ToDouble(Convert.ToString(.Vertical.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(tmp_Vertical, CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .PageStamp.PositionAdjust
                        If String.IsNullOrEmpty(.Horizontal.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Horizontal As Double = Convert.ToDouble(Convert.ToString(.Horizontal.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(tmp_Horizontal, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Vertical.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Vertical As Double = Convert.ToDouble(Convert.ToString(.Vertical.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(tmp_Vertical, CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .Stamp.PositionAdjust
                        If String.IsNullOrEmpty(.Horizontal.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Horizontal As Double = Convert.ToDouble(Convert.ToString(.Horizontal.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(tmp_Horizontal, CultureInfo.CurrentCulture)
                        End If
                        If String.IsNullOrEmpty(.Vertical.Value) = False Then
                            '入力値を小数点数としてdouble型に変換する
                            Dim tmp_Vertical As Double = Convert.ToDouble(Convert.ToString(.Vertical.Value), CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(tmp_Vertical, CultureInfo.CurrentCulture)
                        End If
                    End With
                End With
            Catch ex As Exception
                ' The first value that will not parse throws FormatException. Fields converted
                ' before it stay converted, and the rest stay unconverted.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Builds the OperationLevel XML by hand, with elements in this fixed order. Values are
        ''' inserted without XML escaping, and there is no Try, so exceptions reach the caller.
        ''' </summary>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As Permanent.COperationLevel, _
                                                                        ByVal MessageNamespace As String, _
                                                                        ByVal IsSecurityHigh As Boolean) As String
            Dim strMsg As New System.Text.StringBuilder()

            strMsg.Append("<OperationLevel>")
            strMsg.Append("<ProtectCopyProgramList>")
            ' Unlike the serializer-based functions, ArraySize is always written, even as
            ' <ArraySize>0</ArraySize> for an empty list. Two programs give 2, followed by two
            ' ProtectCopyProgram elements.
            strMsg.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For i As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        strMsg.Append("<ProtectCopyProgram>")
                        strMsg.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                        strMsg.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                        strMsg.Append("</ProtectCopyProgram>")
                    End With
                Next
            End If
            strMsg.Append("</ProtectCopyProgramList>")

            ' These four lock values are lower-cased, and a Nothing value throws
            ' NullReferenceException. The later values are inserted as they are.
            strMsg.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", _
                                                                 OperationLevelPermanentSetting.MagnificationLock.ToLower()))
            strMsg.Append(String.Format("<OverlayLock>{0}</OverlayLock>", _
                                                                 OperationLevelPermanentSetting.OverlayLock.ToLower()))
            ' When IsSecurityHigh is True, the AddressLock element is left out entirely.
            If IsSecurityHigh = False Then
                strMsg.Append(String.Format("<AddressLock>{0}</AddressLock>", _
                                                                 OperationLevelPermanentSetting.AddressLock.ToLower()))
            End If
            strMsg.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", _
                                                                 OperationLevelPermanentSetting.DeleteJobLock.ToLower()))
            strMsg.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", _
                                                                 OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower()))
            strMsg.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            strMsg.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            strMsg.Append(String.Format("<OriginalSizeAutoDetectByUser>{0}</OriginalSizeAutoDetectByUser>", OperationLevelPermanentSetting.OriginalSizeAutoDetectByUser))
            strMsg.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))
            strMsg.Append("</OperationLevel>")

            Return strMsg.ToString()

        End Function

        ''' <summary>
        ''' Fills EnableFunctionInfo from an AppResGetEnableFunctionInfo2 response. Malformed XML or
        ''' a missing DeviceSerialNumber throws to the caller.
        ''' </summary>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As CEnableFunctionInfo2) As Boolean
            '説明）EnableFunctionInfoの中身を埋める
            Dim doc As New XmlDocument
            doc.LoadXml(xmlMessage)
            Dim xmlNs As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)
            ' The response root is matched in MessageNamespace through the "m" prefix. The inner
            ' queries are unprefixed, so they match only elements in no namespace.
            Dim xmlNd As XmlNode = doc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", xmlNs)

            If xmlNd Is Nothing Then
                ' EnableFunctionInfo is left untouched when the response element is absent.
                Return False
            Else

                EnableFunctionInfo.DeviceSerialNumber = doc.SelectSingleNode("//DeviceSerialNumber/text()").Value

                ' Resetting first means a response with no FunctionBitStatus elements leaves an
                ' empty object rather than an older value.
                EnableFunctionInfo.FunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus

                Dim iCount As Integer = 0
                Dim xmlNd2 As XmlNode
                For Each xmlNd2 In doc.SelectNodes("//FunctionBitStatus")
                    Dim buufer As New EnableFunctionInfo.CFunctionBitStatus()
                    ' The query starts with "//", so it searches the whole document, not just
                    ' xmlNd2. The iCount-th FunctionCode is paired with the iCount-th
                    ' FunctionBitStatus. If there are fewer text nodes than elements, Item returns
                    ' Nothing and .Value throws.
                    buufer.FunctionCode = xmlNd2.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(iCount).Value
                    buufer.WaitReboot = xmlNd2.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(iCount).Value
                    ' Each pass replaces the property with a copy, so after three
                    ' FunctionBitStatus elements it holds only the third one's values.
                    EnableFunctionInfo.FunctionBitStatus = buufer.Copy()
                    iCount = iCount + 1
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Copies 802.1X settings from a response into DeviceNetworkSetting.Ieee8021x. Malformed
        ''' XML throws from LoadXml before the Try block is entered.
        ''' </summary>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            '仕様）使わないかも？？
            '依頼元）0810デバイス設定データを取得
            '依頼先）履歴
            '流れ）システム設定情報を更新して終了
            Dim doc As New XmlDocument
            doc.LoadXml(xmlMessage)

            Dim xmlN As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            xmlN.AddNamespace("m", MessageNamespace)

            Dim xmlNp As XmlNode
            Try
                xmlNp = doc.SelectSingleNode("//Ieee8021x")
                If xmlNp Is Nothing Then
                    ' With no Ieee8021x element, nothing is changed and False is returned.
                    Return False
                End If

                ' "//Enable" takes the first Enable text in document order, wherever it sits. If
                ' there is none, the NullReferenceException is caught and False is returned.
                DeviceNetworkSetting.Ieee8021x.Enable = doc.SelectSingleNode("//Enable/text()").Value
                ' Each optional field is written only when its text node exists. An empty or
                ' missing element keeps the value already in the object rather than clearing it.
                If doc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(doc.SelectSingleNode("//Supplicant/UserID/text()"))
                End If
                If doc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(doc.SelectSingleNode("//Supplicant/Password/text()"))
                End If
                If doc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(doc.SelectSingleNode("//Supplicant/EapType/text()"))
                End If
                ' EapTtls values go into the Supplicant.EapTtls sub-object, which must already
                ' exist, or the Catch returns False.
                If doc.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(doc.SelectSingleNode("//EapTtls/UserID/text()"))
                End If
                If doc.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(doc.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If
                If doc.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(doc.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If
                If doc.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(doc.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If
                If doc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(doc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If
                If doc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(doc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If
                If doc.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(doc.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If
                If doc.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(doc.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If
                ' Unlike the optional fields, LanStop is assigned without a presence check, so
                ' whatever isNullStr returns for a missing node is stored.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(doc.SelectSingleNode("//LanStop/text()"))

                Return True
            Catch ex As Exception
                xmlNp = Nothing
                ' Fields assigned before the exception keep their new values.
                Return False
            End Try

        End Function
    End Class
End Namespace
