' Turns device network and permanent-setting data objects into XML fragments for device messages,
' and edits program-key data in place before it is checked. Several builders follow one path. They
' serialize a section through CXmlSerializeUtility.GetSerializedXml and load the text into an
' XmlDocument. They then prepend an ArraySize element, holding the count of a repeated element, to
' that element's parent, and return the inner XML of the section's root without the root tag
' itself. A serialization or parse failure makes these builders return Nothing, while a failure in
' the later counting and renaming step is swallowed and leaves the last string built. The
' operation-level message is assembled by hand with a StringBuilder, and two helpers escape text
' for HTML and re-format en-US decimal strings into the current culture.
Imports System.Xml
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectInterface

Namespace Utility

    Partial Public Class CMessageUtility


#Region "Device setting : Set"

#Region "Network Setting"

        ''' <summary>
        ''' Builds the TCP/IP general fragment as a difference against targetOld. On a copy of
        ''' target, each of Ipsec, Ipv6Address, Dns and Address that Equals its counterpart in
        ''' targetOld is set to Nothing, and inside a changed Dns the same is done for four of its
        ''' members. targetOld, both TcpipGeneral objects and the compared sections must be
        ''' non-null, because Equals is called on them or their members are read; otherwise the
        ''' exception ends in the outer Catch and Nothing is returned.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String, ByVal targetOld As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As String
            ' XMLドキュメントを生成する準備
            Dim xmlDoc As New XmlDocument()
            Dim xmlNodes As XmlNodeList
            Dim xmlRslt As String
            Dim targetOriginal As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting
            ' All pruning below is applied to the result of target.Copy rather than to target
            ' itself, and the DNS entry count later written into ArraySize is read from this
            ' pruned copy.
            targetOriginal = target.Copy

            ' XML をパースする
            Dim doc As XmlDocument
            doc = New XmlDocument()
            Dim tmpNode As XmlElement
            Dim a As XmlNode

            Try
                If targetOriginal.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    targetOriginal.TcpipGeneral.Ipsec = Nothing
                End If

                If targetOriginal.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    targetOriginal.TcpipGeneral.Ipv6Address = Nothing

                End If

                If targetOriginal.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    targetOriginal.TcpipGeneral.Dns = Nothing
                End If
                If targetOriginal.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    targetOriginal.TcpipGeneral.Address = Nothing
                End If
                ' Reached only when Dns differed from targetOld; an unchanged Dns was cleared
                ' above, so it skips both the entry pruning and the member comparisons.
                If targetOriginal.TcpipGeneral.Dns IsNot Nothing Then
                    Dim i As Integer
                    ' idx walks from the last entry down to 0 while i only counts passes. The loop
                    ' bound is fixed at the starting Count, so every index is visited once and a
                    ' RemoveAt never shifts an entry still to be checked. Example: priorities "1",
                    ' "", "2" are visited at idx 2, 1, 0; only idx 1 is removed, leaving two
                    ' entries.
                    Dim idx As Integer = targetOriginal.TcpipGeneral.Dns.DNSServerList.Count - 1
                    For i = 0 To targetOriginal.TcpipGeneral.Dns.DNSServerList.Count - 1
                        ' Entries whose Priority equals the empty string are dropped; a Priority
                        ' of Nothing would throw here and end in the outer Catch with Nothing
                        ' returned.
                        If targetOriginal.TcpipGeneral.Dns.DNSServerList(idx).Priority.Equals("") Then
                            targetOriginal.TcpipGeneral.Dns.DNSServerList.RemoveAt(idx)

                        End If
                        idx -= 1
                    Next

                    ' Same diff rule one level down: each DNS sub-setting equal to the old one is
                    ' cleared on the copy, while DNSServerList, pruned above, is kept whether or
                    ' not it changed.
                    If targetOriginal.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        targetOriginal.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If
                    If targetOriginal.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        targetOriginal.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If
                    If targetOriginal.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        targetOriginal.TcpipGeneral.Dns.Llmnr = Nothing
                    End If
                    If targetOriginal.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        targetOriginal.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If
                End If
                ' Only the TcpipGeneral section of the pruned copy is serialized; a failure here
                ' or in LoadXml lands in the outer Catch and yields Nothing.
                xmlRslt = CXmlSerializeUtility.GetSerializedXml(targetOriginal.TcpipGeneral, GetType(DataObjectV41.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                xmlDoc.LoadXml(xmlRslt)

                ' 名前空間の生成
                Dim namespaceManager As XmlNamespaceManager
                namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' Each block counts every element of the given name anywhere in the document
                    ' (the // axis) and inserts <ArraySize>count</ArraySize> as the first child of
                    ' the first match's parent. Example: three AutoConfig elements under one
                    ' parent give <ArraySize>3</ArraySize> at the top of that parent; a name with
                    ' no matches adds nothing.
                    xmlNodes = xmlDoc.SelectNodes("//AutoConfig")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = xmlDoc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    xmlNodes = xmlDoc.SelectNodes("//DnsSearchDomain")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = xmlDoc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    ' The IPsec lists are counted the same way and only get an ArraySize when at
                    ' least one element of that exact name is present in the serialized text.
                    xmlNodes = xmlDoc.SelectNodes("//IkeInfo")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = xmlDoc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    xmlNodes = xmlDoc.SelectNodes("//IpsecSaInfo")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = xmlDoc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    xmlNodes = xmlDoc.SelectNodes("//PfsInfo")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = xmlDoc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    '<Dns></Dns>の説明：実際の内部要素はあるのに、値が[\]で非表示のとき、タグのみ表示で画面
                    'に表示しないって・・・（´Д`）
                    xmlRslt = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                    ' The InnerXml taken just above drops the TcpipGeneral wrapper. This Replace
                    ' works on raw text and renames every tag or text run containing ServerList,
                    ' so DNSServerList becomes DNSServer. It must run before the next lines, which
                    ' insert a new ServerList wrapper whose name has to survive.
                    xmlRslt = xmlRslt.Replace("ServerList", "Server")
                    ' The ServerList wrapper opened here is closed by the next line. The result is
                    ' only balanced when </DnsSearchDomainList> and </Dns> each appear once.
                    ' ArraySize is the number of DNS entries left after the
                    ' pruning above.
                    xmlRslt = xmlRslt.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(targetOriginal.TcpipGeneral.Dns Is Nothing, 0, targetOriginal.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                    ' Closes the inserted wrapper inside Dns, so everything serialized after
                    ' DnsSearchDomainList within Dns ends up grouped under one ServerList element
                    ' that starts with the DNS entry count.
                    xmlRslt = xmlRslt.Replace("</Dns>", "</ServerList></Dns>")
                Catch ex As Exception
                End Try

                ' If the counting or renaming block threw, its Catch is empty and this returns
                ' whatever xmlRslt held at that point: the full serialized XML with its root, or a
                ' partly rewritten string.
                Return xmlRslt

            Catch ex As Exception
                ' Any failure in copying, comparing, serializing or loading is reported only as
                ' Nothing, so callers must test the result before using it.
                Return Nothing
            Finally
                ' Clearing the locals only drops references; it has no effect on the value already
                ' chosen for return.
                xmlNodes = Nothing
                a = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Serializes the TcpSocket section directly, with no diffing, ArraySize insertion or
        ''' unwrapping, so the result keeps its root element; any exception yields Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, _
           ByVal MessageNamespace As String) As String
            Try
                Dim rtnstr As String
                rtnstr = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DataObjectV41.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)
                Return rtnstr
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Joins two serialized fragments by plain string concatenation with no common wrapper
        ''' element, so the result can hold two top-level elements; an exception in either call
        ''' yields Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, _
             ByVal MessageNamespace As String) As String

            Try
                Dim rtnstrWeb As String

                rtnstrWeb = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(DataObjectV41.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
                rtnstrWeb &= CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV41.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return rtnstrWeb
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Serializes the Windows network section, adds ArraySize counts for SmbPrinter and Server
        ''' elements, and returns the inner XML of WindowsNetwork with WinsServerList renamed to
        ''' ServerList.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String
            ' XMLドキュメントを生成する準備
            Dim xmlNodes As XmlNodeList
            Dim xmlRslt As String

            Dim a As XmlNode

            ' XML をパースする
            Dim doc As XmlDocument
            doc = New XmlDocument()
            Dim tmpNode As XmlElement
            Try
                xmlRslt = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV41.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                doc.LoadXml(xmlRslt)

                ' 名前空間の生成
                Dim namespaceManager As XmlNamespaceManager
                namespaceManager = New XmlNamespaceManager(doc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' XPath matches exact element names only, so //Server does not pick up
                    ' WinsServerList or any other name that merely contains Server. The counts use
                    ' the serialized names, which is why the rename to ServerList is done on the
                    ' string afterwards.
                    xmlNodes = doc.SelectNodes("//SmbPrinter")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = doc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    xmlNodes = doc.SelectNodes("//Server")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = doc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    xmlRslt = doc.SelectSingleNode("//WindowsNetwork").InnerXml
                    ' As a plain string Replace, it renames opening and closing tags together,
                    ' which keeps the XML balanced, and it also changes any text value containing
                    ' WinsServerList.
                    xmlRslt = xmlRslt.Replace("WinsServerList", "ServerList")
                Catch ex As Exception

                End Try

                ' A swallowed failure in the block above returns the last xmlRslt, which may still
                ' be the full serialized text including its WindowsNetwork root.
                Return xmlRslt

            Catch ex As Exception
                ' Only serialization or LoadXml failures reach here and return Nothing.
                Return Nothing
            Finally
                xmlNodes = Nothing
                a = Nothing
                doc = Nothing
            End Try

        End Function

        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, _
          ByVal MessageNamespace As String) As String
            Try
                Dim rtnstr As String
                rtnstr = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV41.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return rtnstr
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#End Region

#End Region

#Region "Device setting : Set"

#Region "Permanent Setting"
        ''' <summary>
        ''' GetPermanentSettingReferLicenceMessage
        ''' </summary>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV41.Device.AdminSetting.Permanent.CReferLicenceSetting, _
        ByVal MessageNamespace As String) As String
            ' XMLドキュメントを生成する準備
            Dim xmlNodes As XmlNodeList
            Dim xmlRslt As String

            Dim a As XmlNode

            ' XML をパースする
            Dim doc As XmlDocument
            doc = New XmlDocument()
            Dim tmpNode As XmlElement

            Try
                ' Serializes the whole licence setting object. The ReferLicenceGroup elements then
                ' get an ArraySize count under their parent, and only the inner XML of
                ' ReferLicence is returned.
                xmlRslt = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV41.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                doc.LoadXml(xmlRslt)

                ' 名前空間の生成
                Dim namespaceManager As XmlNamespaceManager
                namespaceManager = New XmlNamespaceManager(doc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' Example: two ReferLicenceGroup elements give <ArraySize>2</ArraySize> as the
                    ' first child of their parent; with none, no ArraySize element is written at
                    ' all rather than a zero count.
                    xmlNodes = doc.SelectNodes("//ReferLicenceGroup")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = doc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    ' If no ReferLicence element exists, the NullReferenceException is swallowed
                    ' and the full serialized text, root included, is returned instead.
                    xmlRslt = doc.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception

                End Try

                Return xmlRslt

            Catch ex As Exception
                ' Only serialization or parse errors produce Nothing here.
                Return Nothing
            Finally
                xmlNodes = Nothing
                a = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' GetTSI
        ''' </summary>
        Public Shared Function GetTsi(ByVal target As DataObjectV41.Device.AdminSetting.Permanent.CTsi, _
            ByVal MessageNamespace As String) As String
            ' XMLドキュメントを生成する準備
            Dim xmlNodes As XmlNodeList
            Dim xmlRslt As String

            Dim a As XmlNode

            ' XML をパースする
            Dim doc As XmlDocument
            doc = New XmlDocument()
            Dim tmpNode As XmlElement

            Try
                ' Serializes the TSI object; entries named Tsi get an ArraySize count under their
                ' parent, and the inner XML of TsiConfiguration is returned.
                xmlRslt = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV41.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                doc.LoadXml(xmlRslt)

                ' 名前空間の生成
                Dim namespaceManager As XmlNamespaceManager
                namespaceManager = New XmlNamespaceManager(doc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' //Tsi matches elements named exactly Tsi, not TsiConfiguration, so the count
                    ' covers only the list entries.
                    xmlNodes = doc.SelectNodes("//Tsi")
                    If xmlNodes.Count > 0 Then
                        a = xmlNodes(0).ParentNode
                        tmpNode = doc.CreateElement("ArraySize")
                        tmpNode.InnerText = xmlNodes.Count.ToString()
                        a.InsertBefore(tmpNode, a.FirstChild)
                    End If

                    xmlRslt = doc.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception

                End Try

                Return xmlRslt

            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                a = Nothing
                doc = Nothing
            End Try


        End Function

        ''' <summary>
        ''' Power
        ''' </summary>
        Public Shared Function GetPowerSetting(ByVal target As DataObjectV41.Device.AdminSetting.Permanent.CPower, _
            ByVal MessageNamespace As String) As String

            Try
                Dim rtnstr As String

                ' Power settings need no array count or unwrapping; the serialized text is
                ' returned as it is, or Nothing if serialization throws.
                rtnstr = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV41.Device.AdminSetting.Permanent.CPower), MessageNamespace)
                Return rtnstr
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#End Region

#End Region

#Region "Device setting : Check"

#Region "Permanent Setting"

        ''' <summary>
        ''' Escapes ampersand, double quote, less-than and greater-than as HTML entities and turns
        ''' each CRLF pair into a &lt;br&gt; tag. A null str makes Regex.Replace throw
        ''' ArgumentNullException, which is not caught here.
        ''' </summary>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' The ampersand must be replaced first, otherwise the entities added below would be
            ' escaped again, turning &lt; into &amp;lt;. Example: a<b becomes a&lt;b.
            str = Text.RegularExpressions.Regex.Replace(str, "&", "&amp;")
            str = Text.RegularExpressions.Regex.Replace(str, """", "&quot;")
            str = Text.RegularExpressions.Regex.Replace(str, "<", "&lt;")
            str = Text.RegularExpressions.Regex.Replace(str, ">", "&gt;")
            ' Done last so the <br> tags added here are not themselves escaped by the < and >
            ' steps; only the CR LF pair is matched, so a lone LF or CR is left unchanged.
            str = Text.RegularExpressions.Regex.Replace(str, vbCrLf, "<br>")

            Return str
        End Function

        '存在してたら、Trueを返す
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CHeaderFooterInf, _
                                                    ByRef Terget As DataObjectV41.Device.Address.CProgramKeyCollection) As Boolean
            Dim ii As DataObjectV41.Device.Address.CProgramKey
            Dim i As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Try
                ' A missing collection counts as success. The method returns False only when an
                ' exception occurs, and True does not tell whether any key was changed.
                If Terget Is Nothing Then
                    Return True
                End If

                ' For each program key whose header/footer stamp is enabled, the source list is
                ' searched for an entry with the same HeaderFooterID whose Enable is exactly
                ' "Off", case-sensitive. On a match the key's stamp is switched off and its ID
                ' cleared, and Exit For ends only the inner search. Example: a key using ID 3 and
                ' a source entry with ID 3 and Enable "Off" leave the key with IsEnable False and
                ' ID "".
                For Each ii In Terget
                    If ii.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        For Each i In source.HeaderFooterStampList
                            If ii.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(i.HeaderFooterID) _
                            AndAlso i.Enable.Equals("Off") Then
                                ii.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                ii.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                Exit For
                            End If
                        Next
                    End If
                Next

            Catch ex As Exception
                ' Keys edited before the exception keep their changes, since the collection's
                ' items are modified in place.
                Return False
            End Try


            Return True

        End Function

        ''' <summary>
        ''' Rewrites decimal strings in a program key's scan and stamp settings from en-US notation
        ''' into the current culture's notation, in place. Example: with a current culture using a
        ''' comma separator, "12.5" becomes "12,5"; under en-US itself "12.50" becomes "12.5",
        ''' because the value passes through a Double. Null or empty strings are skipped.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV41.Device.Address.CProgramKey) As Boolean
            Try
                Dim ScanConfiguration As DataObjectV41.Device.Address.Parameter.CScanConfiguration
                Dim OS As DataObjectV41.Device.Address.Parameter.COriginalSize
                Dim XYZoom As DataObjectV41.Device.Address.Parameter.CXYZoom
                Dim OE As DataObjectV41.Device.Address.Parameter.COriginalErase
                Dim Bind As DataObjectV41.Device.Address.Parameter.CBind
                Dim Text As DataObjectV41.Device.Address.Parameter.CTextPrintInfo
                Dim PA As DataObjectV41.Device.Address.Parameter.CPositionAdjust
                Dim tmp As Double
                Dim tmp2 As Double
                Dim tmp3 As Double
                Dim tmp4 As Double
                Dim tmp5 As Double

                ' Every intermediate object read below (ScanConfiguration, OriginalSize,
                ' Dimension, Zoom and the others) must be non-null. A null one throws, the Catch
                ' returns False, and the fields already converted stay in their new form.
                ScanConfiguration = source.ScanConfiguration
                OS = ScanConfiguration.OriginalSize
                If Not String.IsNullOrEmpty(OS.Dimension.X) Then
                    ' Not idempotent: once a value is in a comma culture's form, parsing it again
                    ' as en-US reads the comma as a group separator, so "12,5" would become 125.
                    ' Call this only once per key.
                    tmp = Convert.ToDouble(OS.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OS.Dimension.X = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(OS.Dimension.Y) Then
                    tmp2 = Convert.ToDouble(OS.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OS.Dimension.Y = Convert.ToString(tmp2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                OS = Nothing

                XYZoom = ScanConfiguration.Zoom.XYZoom
                If Not String.IsNullOrEmpty(XYZoom.X) Then
                    tmp = Convert.ToDouble(XYZoom.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    XYZoom.X = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(XYZoom.Y) Then
                    tmp2 = Convert.ToDouble(XYZoom.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    XYZoom.Y = Convert.ToString(tmp2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                XYZoom = Nothing

                OE = ScanConfiguration.OriginalErase
                If Not String.IsNullOrEmpty(OE.Center) Then
                    tmp = Convert.ToDouble(OE.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OE.Center = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(OE.Top) Then
                    tmp2 = Convert.ToDouble(OE.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OE.Top = Convert.ToString(tmp2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(OE.Bottom) Then
                    tmp3 = Convert.ToDouble(OE.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OE.Bottom = Convert.ToString(tmp3, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(OE.Left) Then
                    tmp4 = Convert.ToDouble(OE.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OE.Left = Convert.ToString(tmp4, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(OE.Right) Then
                    tmp5 = Convert.ToDouble(OE.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    OE.Right = Convert.ToString(tmp5, System.Globalization.CultureInfo.CurrentCulture)
                End If
                OE = Nothing

                Bind = ScanConfiguration.Bind
                If Not String.IsNullOrEmpty(Bind.Value) Then
                    tmp = Convert.ToDouble(Bind.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    Bind.Value = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Bind = Nothing

                ScanConfiguration = Nothing

                ' The date, page and plain stamp position adjustments are converted the same way,
                ' each with its horizontal and vertical value.
                Text = source.PrintConfiguration.TextPrintInfo
                PA = Text.DateStamp.PositionAdjust
                If Not String.IsNullOrEmpty(PA.Horizontal.Value) Then
                    tmp = Convert.ToDouble(PA.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    PA.Horizontal.Value = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(PA.Vertical.Value) Then
                    tmp2 = Convert.ToDouble(PA.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    PA.Vertical.Value = Convert.ToString(tmp2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                PA = Nothing

                PA = Text.PageStamp.PositionAdjust
                If Not String.IsNullOrEmpty(PA.Horizontal.Value) Then
                    tmp = Convert.ToDouble(PA.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    PA.Horizontal.Value = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(PA.Vertical.Value) Then
                    tmp2 = Convert.ToDouble(PA.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    PA.Vertical.Value = Convert.ToString(tmp2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                PA = Nothing

                PA = Text.Stamp.PositionAdjust
                If Not String.IsNullOrEmpty(PA.Horizontal.Value) Then
                    tmp = Convert.ToDouble(PA.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    PA.Horizontal.Value = Convert.ToString(tmp, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If Not String.IsNullOrEmpty(PA.Vertical.Value) Then
                    tmp2 = Convert.ToDouble(PA.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    PA.Vertical.Value = Convert.ToString(tmp2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                PA = Nothing

                Text = Nothing
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

#End Region

#End Region

#Region "Permanent Setting : Operation Level"

        ''' <summary>
        ''' Operation Level
        ''' </summary>
        ''' <param name="IsSecurityHigh">SecirityLevel=Nomal:False, High:True</param>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel, _
            ByVal MessageNamespace As String, _
            ByVal IsSecurityHigh As Boolean) As String

            ' Builds the message by string formatting rather than through CXmlSerializeUtility, so
            ' element order is fixed by the Append calls and values are inserted exactly as
            ' stored. There is no Try here: a null list or lock string raises an exception to the
            ' caller instead of returning Nothing.
            Dim retStr As New StringBuilder()
            Dim i As Integer
            retStr.Append("<OperationLevel>")

            'Protect program
            retStr.Append("<ProtectCopyProgramList>")
            ' ArraySize is always written, even for an empty list, giving
            ' <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>. Otherwise
            ' one ProtectCopyProgram element with KeyNo and Lock follows per entry, in list order.
            retStr.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString()))
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For i = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    Dim ProtectCopyProgramList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection = OperationLevelPermanentSetting.ProtectCopyProgramList
                    retStr.Append("<ProtectCopyProgram>")
                    retStr.Append(String.Format("<KeyNo>{0}</KeyNo>", ProtectCopyProgramList(i).KeyNo))
                    retStr.Append(String.Format("<Lock>{0}</Lock>", ProtectCopyProgramList(i).Lock))
                    retStr.Append("</ProtectCopyProgram>")
                    ProtectCopyProgramList = Nothing
                Next
            End If
            retStr.Append("</ProtectCopyProgramList>")
            ' These lock values are lower-cased, so "True" becomes "true"; FromAddressLock2 and
            ' AuthDataRegisterLock below are written unchanged.
            retStr.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower()))
            retStr.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower()))
            ' AddressLock is written only when IsSecurityHigh is False; with high security the
            ' element is left out entirely rather than sent empty.
            If IsSecurityHigh = False Then
                retStr.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower()))
            End If
            retStr.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower()))
            retStr.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower()))
            retStr.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            retStr.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            retStr.Append("</OperationLevel>")
            Return retStr.ToString()
        End Function

#End Region


    End Class


End Namespace
