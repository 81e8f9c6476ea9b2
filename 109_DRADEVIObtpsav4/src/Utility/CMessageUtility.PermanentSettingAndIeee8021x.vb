' Converts device settings between data objects and XML message fragments, and holds a few helpers
' for program keys and HTML text. The builder methods serialize an object with
' CXmlSerializeUtility. Some of them then load the text into an XmlDocument, insert an ArraySize
' element holding the count of a repeated element, and return the inner XML of a wrapper element
' or a renamed copy. An exception in the serializer or the loader makes a builder return Nothing.
' The Set methods parse a response message into a ByRef object and report success as a Boolean.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Globalization
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.EnableFunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Serializes the single sign-on part of target and adds an ArraySize count in front of its
    ''' SecurityContext entries. It returns that text with a second serialization of target appended
    ''' to it. Any exception, whether from the serializer or from parsing, makes the method return
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_SingleSignOnService( _
                                                                             ByVal target As DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                             ByVal MessageNamespace As String) As String

        Try
            Dim readAdminSettingXML As String
            Dim xmlDocPrams As XmlDocument = New XmlDocument
            Dim xel As XmlElement

            'XML
            readAdminSettingXML = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(DataObjectV54.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)


            ' SecurityContext
            xmlDocPrams.LoadXml(readAdminSettingXML)
            ' SecurityContext Add
            Dim SecurityContextList_xnl As XmlNodeList = xmlDocPrams.SelectNodes("//SecurityContextList/SecurityContext")
            ' ArraySize is added only when at least one SecurityContext element exists.
            If SecurityContextList_xnl.Count > 0 Then
                ' The count goes in as the first child of the parent of the first SecurityContext.
                ' For example, three SecurityContext entries under SecurityContextList give
                ' <ArraySize>3</ArraySize> ahead of them. The unprefixed XPath matches only
                ' elements that have no namespace.
                Dim parentElm As XmlNode = SecurityContextList_xnl(0).ParentNode
                xel = xmlDocPrams.CreateElement("ArraySize")
                xel.InnerText = SecurityContextList_xnl.Count.ToString
                parentElm.InsertBefore(xel, parentElm.FirstChild)
            End If
            ' InnerXml of the whole document is taken, so the root element and any XML declaration
            ' that LoadXml kept stay in the result.
            readAdminSettingXML = xmlDocPrams.InnerXml


            readAdminSettingXML += CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV54.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)

            Return readAdminSettingXML

        Catch ex As Exception
            'nop
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Serializes the Windows network part of target and adds ArraySize counts for SmbPrinter and
    ''' Server entries. It returns the children of the WindowsNetwork element with several element
    ''' names rewritten. IsPKI decides whether the NTLM block is renamed as well.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WindowsNetwork( _
                                                                             ByVal target As DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                             ByVal MessageNamespace As String, _
                                                                             ByVal IsPKI As Boolean) As String


        Dim nsmgr As XmlNamespaceManager
        Dim xnl As XmlNodeList

        Dim parentElm As XmlNode
        Dim readAdminSettingXML As String
        Dim xmlDocPrams As XmlDocument = New XmlDocument
        Dim xel As XmlElement

        Try
            'XML
            readAdminSettingXML = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV54.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)


            ' Parsing sits inside the outer Try, so serializer output that is not well-formed XML
            ' makes the method return Nothing rather than throw.
            xmlDocPrams.LoadXml(readAdminSettingXML)
            nsmgr = New XmlNamespaceManager(xmlDocPrams.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' If anything in this block throws before the inner XML is assigned,
            ' readAdminSettingXML still holds the full serialized text without ArraySize elements,
            ' and that text is returned. One case is SelectSingleNode finding no WindowsNetwork
            ' element, so that InnerXml is read on Nothing.
            Try
                ' SmbPrinter Add 
                xnl = xmlDocPrams.SelectNodes("//SmbPrinter")
                ' With two SmbPrinter elements, <ArraySize>2</ArraySize> becomes the first child
                ' of their parent. With none, no element is added.
                If xnl.Count > 0 Then
                    parentElm = xnl(0).ParentNode
                    xel = xmlDocPrams.CreateElement("ArraySize")
                    xel.InnerText = xnl.Count.ToString
                    parentElm.InsertBefore(xel, parentElm.FirstChild)
                End If

                ' Server Add
                xnl = xmlDocPrams.SelectNodes("//Server")
                ' "//Server" counts every Server element in the document, but the count is
                ' inserted only under the parent of the first one found. It also runs after the
                ' SmbPrinter insertion, which adds no Server nodes, so the order does not change
                ' this count.
                If xnl.Count > 0 Then
                    parentElm = xnl(0).ParentNode
                    xel = xmlDocPrams.CreateElement("ArraySize")
                    xel.InnerText = xnl.Count.ToString
                    parentElm.InsertBefore(xel, parentElm.FirstChild)
                End If
                ' Parameter Modify 
                readAdminSettingXML = xmlDocPrams.SelectSingleNode("//WindowsNetwork").InnerXml
                ' String.Replace is plain text substitution, so it rewrites start and end tags
                ' alike, plus any other text containing the substring. For example,
                ' <WinsServerList>…</WinsServerList> becomes <ServerList>…</ServerList>.
                readAdminSettingXML = readAdminSettingXML.Replace("WinsServerList", "ServerList")
                readAdminSettingXML = readAdminSettingXML.Replace("SmbServerSetting", "ServerSetting")
                ' The NtlmSetting block is renamed to SmbSetting only when IsPKI is True;
                ' otherwise it keeps its serialized name.
                If IsPKI Then
                    readAdminSettingXML = readAdminSettingXML.Replace("NtlmSetting", "SmbSetting")
                End If
            Catch ex As Exception
                'no process
            End Try
            Return readAdminSettingXML

        Catch ex As Exception
            'nop
            Return Nothing

        Finally
            xnl = Nothing
            parentElm = Nothing
            xmlDocPrams = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the WebDav part of target exactly as serialized, with no array counts or renames.
    ''' Any exception makes it return Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WebDav( _
                                                                             ByVal target As DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                             ByVal MessageNamespace As String) As String

        Try
            Dim readAdminSettingXML As String

            'XML
            readAdminSettingXML = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV54.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)

            Return readAdminSettingXML

        Catch ex As Exception
            'nop
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Serializes the licence setting and puts an ArraySize count before its ReferLicenceGroup
    ''' entries. It returns the inner XML of the ReferLicence element, that is, its children without
    ''' the wrapper tag.
    ''' </summary>
    Public Shared Function GetDevicePermanentSetting_ReferLicence( _
                                                                             ByVal target As CReferLicenceSetting, _
                                                                             ByVal MessageNamespace As String) As String


        Dim nsmgr As XmlNamespaceManager
        Dim xnl As XmlNodeList

        Dim parentElm As XmlNode
        Dim readAdminSettingXML As String
        Dim xmlDocPrams As XmlDocument = New XmlDocument
        Dim xel As XmlElement

        Try
            'XML
            readAdminSettingXML = CXmlSerializeUtility.GetSerializedXml(target, GetType(CReferLicenceSetting), MessageNamespace)


            xmlDocPrams.LoadXml(readAdminSettingXML)
            nsmgr = New XmlNamespaceManager(xmlDocPrams.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                ' ReferLicenceGroup Add 
                xnl = xmlDocPrams.SelectNodes("//ReferLicenceGroup")
                If xnl.Count > 0 Then
                    parentElm = xnl(0).ParentNode
                    xel = xmlDocPrams.CreateElement("ArraySize")
                    xel.InnerText = xnl.Count.ToString
                    parentElm.InsertBefore(xel, parentElm.FirstChild)
                End If

                ' Parameter Modify 
                readAdminSettingXML = xmlDocPrams.SelectSingleNode("//ReferLicence").InnerXml
            Catch ex As Exception
                'no process
            End Try
            ' If the ReferLicence element is missing, the inner Catch leaves the whole serialized
            ' text, without ArraySize, as the result.
            Return readAdminSettingXML

        Catch ex As Exception
            'nop
            Return Nothing

        Finally
            xnl = Nothing
            parentElm = Nothing
            xmlDocPrams = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Get TSI setting
    ''' </summary>
    Public Shared Function GetTsi( _
                                                                             ByVal target As DataObjectV54.Device.AdminSetting.Permanent.CTsi, _
                                                                             ByVal MessageNamespace As String) As String
        Dim nsmgr As XmlNamespaceManager
        Dim xnl As XmlNodeList

        Dim parentElm As XmlNode
        Dim readAdminSettingXML As String
        Dim xmlDocPrams As XmlDocument = New XmlDocument
        Dim xel As XmlElement

        ' Follows the same steps as GetDevicePermanentSetting_ReferLicence. Tsi is the repeated
        ' element that gets counted, and TsiConfiguration is the wrapper whose children are
        ' returned.
        Try
            'XML
            readAdminSettingXML = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV54.Device.AdminSetting.Permanent.CTsi), MessageNamespace)


            xmlDocPrams.LoadXml(readAdminSettingXML)
            nsmgr = New XmlNamespaceManager(xmlDocPrams.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                ' TSI Add 
                xnl = xmlDocPrams.SelectNodes("//Tsi")
                ' The count covers every Tsi element in the document and is inserted before the
                ' first child of the first Tsi's parent, so two Tsi entries give
                ' <ArraySize>2</ArraySize>.
                If xnl.Count > 0 Then
                    parentElm = xnl(0).ParentNode
                    xel = xmlDocPrams.CreateElement("ArraySize")
                    xel.InnerText = xnl.Count.ToString
                    parentElm.InsertBefore(xel, parentElm.FirstChild)
                End If

                ' Parameter Modify 
                readAdminSettingXML = xmlDocPrams.SelectSingleNode("//TsiConfiguration").InnerXml
            Catch ex As Exception
                'no process
            End Try
            ' Either returns the TsiConfiguration fragment or, when selecting that node or adding
            ' the count threw, the unmodified serialized text.
            Return readAdminSettingXML

        Catch ex As Exception
            'nop
            Return Nothing

        Finally
            xnl = Nothing
            parentElm = Nothing
            xmlDocPrams = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Get Power setting
    ''' </summary>
    Public Shared Function GetPowerSetting( _
                                                                             ByVal target As DataObjectV54.Device.AdminSetting.Permanent.CPower, _
                                                                             ByVal MessageNamespace As String) As String
        ' The power setting needs no array counts or renames, so the serializer output is returned
        ' as it is, or Nothing on an exception.
        Try
            Dim readAdminSettingXML As String
            'XML
            readAdminSettingXML = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV54.Device.AdminSetting.Permanent.CPower), MessageNamespace)
            Return readAdminSettingXML
        Catch ex As Exception
            'nop
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Escapes text for placement in HTML and turns Windows line breaks into &lt;br&gt; tags. For
    ''' example, a&lt;b &amp; "c" becomes a&amp;lt;b &amp;amp; &amp;quot;c&amp;quot;. Regex.Replace
    ''' throws ArgumentNullException when str is Nothing.
    ''' </summary>
    Public Shared Function ToSafeHtml(ByVal str As String) As String


        ' Ampersands are escaped first so that the ampersands in the entities added by the later
        ' replacements are not escaped a second time, for example "<" becomes "&lt;" and not
        ' "&amp;lt;".
        str = Regex.Replace(str, "&", "&amp;")
        ' None of these patterns contains a regex metacharacter, so each one matches its character
        ' literally.
        str = Regex.Replace(str, """", "&quot;")
        str = Regex.Replace(str, "<", "&lt;")
        str = Regex.Replace(str, ">", "&gt;")
        ' vbNewLine is the carriage return plus line feed pair. Only that pair becomes <br>, and a
        ' bare line feed stays in the output.
        str = Regex.Replace(str, vbNewLine, "<br>")

        Return str

    End Function

    ''' <summary>
    ''' Clears the header/footer stamp on each program key whose stamp refers to a definition in
    ''' source that is switched off. The keys are changed in place. It returns True when the scan
    ''' completes and False when any exception occurs. Keys handled before the exception keep their
    ''' changes.
    ''' </summary>
    Public Shared Function CheckHeaderHooterEnable(source As CHeaderFooterInf, ByRef Terget As DataObjectV54.Device.Address.CProgramKeyCollection) As Boolean
        Try
            ' A missing collection counts as success, and nothing is changed.
            If Terget Is Nothing = True Then
                Return True
            End If
            For Each Item As DataObjectV54.Device.Address.CProgramKey In Terget
                If Item.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                    For Each HeaderFooterStamp As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                        ' IDs are compared with Equals on the key's value, so a key whose stamp is
                        ' enabled but has a Nothing ID throws, and the method returns False.
                        If Item.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(HeaderFooterStamp.HeaderFooterID) Then
                            ' The comparison is ordinal and case-sensitive, so a definition whose
                            ' Enable is "off" leaves the key's stamp enabled.
                            If HeaderFooterStamp.Enable.Equals("Off") Then
                                Item.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                Item.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                ' Exit For leaves only the inner loop, and scanning goes on with
                                ' the next program key.
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Rewrites the numeric text fields of a program key's scan and print settings, moving them
    ''' from en-US number format to the current culture. The fields are dimensions, zoom, erase
    ''' margins, bind, and three stamp position offsets. Empty or Nothing fields are skipped.
    ''' </summary>
    Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV54.Device.Address.CProgramKey) As Boolean
        Try

            ' scan
            Dim ScanConfiguration As DataObjectV54.Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration

            ' original size
            Dim OriginalSize As DataObjectV54.Device.Address.Parameter.COriginalSize = ScanConfiguration.OriginalSize

            If Not String.IsNullOrEmpty(OriginalSize.Dimension.X) Then
                ' Parsing with en-US expects a dot as the decimal separator. For example, "12.5"
                ' becomes 12.5, and under a current culture that uses a comma it is written back
                ' as "12,5".
                Dim WorkVal As Double = Convert.ToDouble(OriginalSize.Dimension.X, CultureInfo.GetCultureInfo("en-Us"))
                OriginalSize.Dimension.X = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            If Not String.IsNullOrEmpty(OriginalSize.Dimension.Y) Then
                Dim WorkVal As Double = Convert.ToDouble(OriginalSize.Dimension.Y, CultureInfo.GetCultureInfo("en-Us"))
                OriginalSize.Dimension.Y = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If

            OriginalSize = Nothing

            ' magnification
            Dim XYZoom As DataObjectV54.Device.Address.Parameter.CXYZoom = ScanConfiguration.Zoom.XYZoom
            If Not String.IsNullOrEmpty(XYZoom.X) Then
                Dim WorkVal As Double = Convert.ToDouble(XYZoom.X, CultureInfo.GetCultureInfo("en-Us"))
                XYZoom.X = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            If Not String.IsNullOrEmpty(XYZoom.Y) Then
                Dim WorkVal As Double = Convert.ToDouble(XYZoom.Y, CultureInfo.GetCultureInfo("en-Us"))
                XYZoom.Y = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If

            XYZoom = Nothing

            ' erase
            Dim OriginalErase As DataObjectV54.Device.Address.Parameter.COriginalErase = ScanConfiguration.OriginalErase
            If Not String.IsNullOrEmpty(OriginalErase.Center) Then
                Dim WorkVal As Double = Convert.ToDouble(OriginalErase.Center, CultureInfo.GetCultureInfo("en-Us"))
                OriginalErase.Center = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If

            If Not String.IsNullOrEmpty(OriginalErase.Top) Then
                Dim WorkVal As Double = Convert.ToDouble(OriginalErase.Top, CultureInfo.GetCultureInfo("en-Us"))
                OriginalErase.Top = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If

            If Not String.IsNullOrEmpty(OriginalErase.Bottom) Then
                Dim WorkVal As Double = Convert.ToDouble(OriginalErase.Bottom, CultureInfo.GetCultureInfo("en-Us"))
                OriginalErase.Bottom = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If

            If Not String.IsNullOrEmpty(OriginalErase.Left) Then
                Dim WorkVal As Double = Convert.ToDouble(OriginalErase.Left, CultureInfo.GetCultureInfo("en-Us"))
                OriginalErase.Left = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            If Not String.IsNullOrEmpty(OriginalErase.Right) Then
                Dim WorkVal As Double = Convert.ToDouble(OriginalErase.Right, CultureInfo.GetCultureInfo("en-Us"))
                OriginalErase.Right = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            OriginalErase = Nothing

            ' bind
            Dim BindInfo As DataObjectV54.Device.Address.Parameter.CBind = ScanConfiguration.Bind
            If Not String.IsNullOrEmpty(BindInfo.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(BindInfo.Value, CultureInfo.GetCultureInfo("en-Us"))
                BindInfo.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            BindInfo = Nothing
            ScanConfiguration = Nothing

            'print 
            Dim TextPrintInfo As DataObjectV54.Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo

            ' Parameter Modify DateStamp
            Dim PositionAdjust As DataObjectV54.Device.Address.Parameter.CPositionAdjust = TextPrintInfo.DateStamp.PositionAdjust
            If Not String.IsNullOrEmpty(PositionAdjust.Horizontal.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(PositionAdjust.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                PositionAdjust.Horizontal.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            If Not String.IsNullOrEmpty(PositionAdjust.Vertical.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(PositionAdjust.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                PositionAdjust.Vertical.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            PositionAdjust = Nothing

            ' Parameter Modify PageStamp
            Dim PositionAdjust_1 As DataObjectV54.Device.Address.Parameter.CPositionAdjust = TextPrintInfo.PageStamp.PositionAdjust
            If Not String.IsNullOrEmpty(PositionAdjust_1.Horizontal.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(PositionAdjust_1.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                PositionAdjust_1.Horizontal.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            If Not String.IsNullOrEmpty(PositionAdjust_1.Vertical.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(PositionAdjust_1.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                PositionAdjust_1.Vertical.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            PositionAdjust_1 = Nothing

            ' Parameter Modify Stamp
            Dim PositionAdjust_2 As DataObjectV54.Device.Address.Parameter.CPositionAdjust = TextPrintInfo.Stamp.PositionAdjust
            If Not String.IsNullOrEmpty(PositionAdjust_2.Horizontal.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(PositionAdjust_2.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                PositionAdjust_2.Horizontal.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            If Not String.IsNullOrEmpty(PositionAdjust_2.Vertical.Value) Then
                Dim WorkVal As Double = Convert.ToDouble(PositionAdjust_2.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                PositionAdjust_2.Vertical.Value = Convert.ToString(WorkVal, CultureInfo.CurrentCulture)
            End If
            PositionAdjust_2 = Nothing
            TextPrintInfo = Nothing

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds the OperationLevel fragment by string concatenation instead of serialization. It
    ''' writes the copy program protections as a counted list, followed by the individual lock
    ''' flags. A Nothing field makes a ToLower or Count call throw, and the exception reaches the
    ''' caller.
    ''' </summary>
    Public Shared Function GetPermanentSettingOperationLevelMessage(OperationLevelPermanentSetting As COperationLevel, MessageNamespace As String, IsSecurityHigh As Boolean) As String
        Dim xmlMessage As New StringBuilder

        xmlMessage.Append("<OperationLevel>")


        xmlMessage.Append("<ProtectCopyProgramList>")
        ' ArraySize is written even for an empty list, so no entries give
        ' <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>.
        xmlMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
        If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
            For index As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                Dim ProtectCopyProgramList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection = OperationLevelPermanentSetting.ProtectCopyProgramList
                xmlMessage.Append("<ProtectCopyProgram>")
                xmlMessage.Append(String.Format("<KeyNo>{0}</KeyNo>", ProtectCopyProgramList.Item(index).KeyNo))
                xmlMessage.Append(String.Format("<Lock>{0}</Lock>", ProtectCopyProgramList.Item(index).Lock))
                xmlMessage.Append("</ProtectCopyProgram>")
                ProtectCopyProgramList = Nothing
            Next
        End If
        xmlMessage.Append("</ProtectCopyProgramList>")

        ' Lower-casing turns a stored "True" into "true" in the message.
        xmlMessage.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))
        xmlMessage.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower))

        ' AddressLock is left out of the message entirely when IsSecurityHigh is True.
        If IsSecurityHigh = False Then
            xmlMessage.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
        End If

        xmlMessage.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))
        xmlMessage.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))
        ' These last three values are written exactly as stored, without lower-casing.
        xmlMessage.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
        xmlMessage.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
        xmlMessage.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))

        xmlMessage.Append("</OperationLevel>")
        Return xmlMessage.ToString
    End Function

    ''' <summary>
    ''' Reads the device serial number and the function bit status from an
    ''' AppResGetEnableFunctionInfo2 response into EnableFunctionInfo. It returns False only when
    ''' that root element is absent. Other failures, such as XML that is not well formed or a
    ''' missing DeviceSerialNumber text node, throw to the caller because there is no Try.
    ''' </summary>
    Public Shared Function SetEnableFunctionInfo2(xmlMessage As String, MessageNamespace As String, ByRef EnableFunctionInfo As CEnableFunctionInfo2) As Boolean
        Dim nsmgr As XmlNamespaceManager
        Dim newFuncCode As CFunctionBitStatus
        Dim num As Integer

        Dim xmlDoc As XmlDocument = New XmlDocument
        ' Setting XmlResolver to Nothing stops LoadXml from fetching any external DTD or entity
        ' that the message refers to.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        ' The root has to be in MessageNamespace through the m prefix. The child paths below carry
        ' no prefix, so they match only elements with no namespace.
        Dim xmlRoot As XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsmgr)
        If xmlRoot Is Nothing Then
            Return False
        End If

        'Get DeviceSerialNumber
        EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

        'Get FunctionBitStatus
        EnableFunctionInfo.FunctionBitStatus = New CFunctionBitStatus
        ' num pairs each FunctionBitStatus element with the FunctionCode and WaitReboot text at
        ' the same position in the document.
        num = 0

        For Each node1 As XmlNode In xmlDoc.SelectNodes("//FunctionBitStatus")
            newFuncCode = New CFunctionBitStatus

            ' A path starting with // is evaluated from the document root rather than from node1,
            ' so Item(num) picks the num-th match in the whole document. If a FunctionBitStatus
            ' lacks a FunctionCode, Item returns Nothing for the out-of-range index and reading
            ' Value throws.
            newFuncCode.FunctionCode = node1.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(num).Value
            newFuncCode.WaitReboot = node1.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(num).Value

            ' FunctionBitStatus holds a single CFunctionBitStatus, and each pass assigns it a Copy
            ' of the entry it has just read.
            EnableFunctionInfo.FunctionBitStatus = newFuncCode.Copy
            num = num + 1

        Next

        Return True

    End Function


    ''' <summary>
    ''' Copies the IEEE 802.1X settings from a response message into DeviceNetworkSetting.Ieee8021x.
    ''' Enable and LanStop are always set. Each other field is set only when its text node exists.
    ''' It returns False when no Ieee8021x element exists or when reading throws, and True
    ''' otherwise.
    ''' </summary>
    Public Shared Function SetIeee8021xSettingEnable(xmlMessage As String, MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim nsmgr As XmlNamespaceManager
        Dim xmlDoc As XmlDocument = New XmlDocument
        xmlDoc.XmlResolver = Nothing
        ' LoadXml runs before the Try, so a message that is not well-formed XML throws to the
        ' caller instead of returning False.
        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode

        Try
            ' After this check, Enable is read from the first Enable text node in document order
            ' anywhere in the message. If there is none, a NullReferenceException is caught below
            ' and the method returns False.
            xmlRoot = xmlDoc.SelectSingleNode("//Ieee8021x")
            If xmlRoot Is Nothing Then
                Return False
            End If

            ' get Ieee8021x
            DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value
            ' An empty element such as <UserID/> has no text node, so the earlier value on the
            ' object is kept rather than cleared.
            If xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = IsNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
            If xmlDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.Password = IsNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))


            If xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = IsNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
            ' These EapTtls paths, like the certificate paths below, are not anchored under
            ' Supplicant, so they match those elements wherever they occur in the message.
            If xmlDoc.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = IsNullStr(xmlDoc.SelectSingleNode("//EapTtls/UserID/text()"))
            If xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = IsNullStr(xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()"))

            If xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = IsNullStr(xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()"))

            If xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = IsNullStr(xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()"))


            If xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = IsNullStr(xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
            If xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = IsNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
            If xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = IsNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()"))
            If xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = IsNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()"))

            ' Unlike the fields above, LanStop has no presence check, so the value stored for a
            ' missing LanStop depends entirely on IsNullStr.
            DeviceNetworkSetting.Ieee8021x.LanStop = IsNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))

            Return True

        Catch ex As Exception
            xmlRoot = Nothing
            ' Fields assigned before the exception keep their new values even though the method
            ' reports False.
            Return False
        End Try

    End Function
End Class
End Namespace
