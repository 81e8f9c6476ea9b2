' Each shared function turns one section of a device network-settings object into an XML string
' for a message, using CXmlSerializeUtility.GetSerializedXml with the caller's message namespace.
' Where fields must be blanked first, the function works on target.Copy so the caller's object is
' left as it was. Many functions then load the XML into an XmlDocument, insert an ArraySize
' element holding the count of a repeated element as the first child of that element's parent, and
' return the inner XML of the section element, which drops the wrapper element. A failure while
' serializing or loading returns Nothing, while a failure in the ArraySize step is swallowed and
' the serialized string is returned unchanged. The functions share no state and can be called in
' any order.
Imports DRADEVIO.bt.psa

Namespace Utility
    Partial Public Class CMessageUtility

#Region " CDevice.Network.Ldap "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-Ldap）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The document exists only inside this call: it lets ArraySize be inserted as a node
            ' before the Ldap section's inner XML is read back as text.
            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Try
                ' Only the Ldap member is serialized; a target of Nothing throws here and the
                ' outer Catch returns Nothing.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(DataObjectV62.Device.AdminSetting.Network.CLdap), MessageNamespace)

                ' Malformed or empty serializer output makes LoadXml throw, which also ends in the
                ' outer Catch returning Nothing.
                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                ' Any exception in this block is swallowed, so serializedXml keeps the full string
                ' from the serializer (wrapper included) and execution still reaches the
                ' AuthenticationUserList replacement below.
                Try
                    Dim records As System.Xml.XmlNodeList


                    'Server
                    records = Document.SelectNodes("//Server")
                    ' The count covers every Server element anywhere in the document, e.g. three
                    ' servers give ArraySize 3; with none, no ArraySize is added at all.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        ' The parent always holds at least the matched record, so FirstChild is
                        ' never Nothing and ArraySize always lands before the first existing
                        ' child.
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    ' InnerXml returns the Ldap element's children without the Ldap tags
                    ' themselves; if no Ldap element exists, SelectSingleNode yields Nothing, the
                    ' property access throws, and the inner Catch keeps the unmodified string.
                    serializedXml = Document.SelectSingleNode("//Ldap").InnerXml
                Catch ex As Exception

                End Try

                '■BTS_272 Mod 2009/12/07 string置換処理で変更 ↓
                Dim newXml As String = "<AuthenticationUserList><ArraySize>1</ArraySize>"
                ' Plain text replacement, not an XML edit: every exact "<AuthenticationUserList>"
                ' opening tag gains a fixed ArraySize of 1 whatever the real number of entries,
                ' e.g. "<AuthenticationUserList><User>" becomes
                ' "<AuthenticationUserList><ArraySize>1</ArraySize><User>"; a tag with attributes
                ' or whitespace is not matched.
                serializedXml = serializedXml.Replace("<AuthenticationUserList>", newXml)
                '■BTS_272 Mod 2009/12/07 string置換処理で変更 ↑
                Return serializedXml
            Catch ex As Exception
                ' Callers must tell Nothing (failure) apart from a returned string; the inner XML
                ' step never causes this, because its errors are swallowed.
                Return Nothing
            Finally
                Document = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.Lpr "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-Lpr）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Follows the same serialize, count and unwrap steps as the Ldap function, for the Lpr
            ' section, with no string replacement afterwards.
            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Try
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(DataObjectV62.Device.AdminSetting.Network.CLpr), MessageNamespace)

                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Dim records As System.Xml.XmlNodeList


                    'Queue
                    records = Document.SelectNodes("//Queue")
                    ' Every Queue element in the document is counted and the total goes under the
                    ' parent of the first one, e.g. two queues give ArraySize 2.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If


                    ' On success the Lpr wrapper is dropped; on any failure in this block the full
                    ' serialized string is returned instead.
                    serializedXml = Document.SelectSingleNode("//Lpr").InnerXml

                Catch ex As Exception

                End Try

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                Document = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.MailReceive "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-MailReceive）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Try

                ' Working on a copy lets the box number be cleared for output without changing the
                ' caller's settings object; a failing Copy is caught by the outer Catch and
                ' returns Nothing.
                Dim tmpTargetCopy As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' Only a disabled compulsion box has its designation number cleared; an enabled
                ' box keeps its number in the serialized output.
                If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = False Then
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If

                ' The copy, not target, is serialized, so the cleared number is what the XML
                ' reflects.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(DataObjectV62.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Dim records As System.Xml.XmlNodeList


                    'PermissionAddress
                    records = Document.SelectNodes("//PermissionAddress")
                    ' Counts every PermissionAddress element and stores the total as ArraySize
                    ' under the parent of the first, e.g. four addresses give ArraySize 4.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If


                    ' Drops the MailReceive wrapper; if that element is missing, the exception is
                    ' swallowed and the whole serialized string is kept.
                    serializedXml = Document.SelectSingleNode("//MailReceive").InnerXml
                Catch ex As Exception

                End Try

                ' The result is either the unwrapped inner XML or, after a swallowed failure, the
                ' unmodified serializer output.
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.MailReceiveSmtp "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-MailReceiveSmtp）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Same serialize-and-count pattern, but three repeated elements each get their own
            ' ArraySize.
            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Try
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DataObjectV62.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)

                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Dim records As System.Xml.XmlNodeList


                    'SMTPAuthSetting
                    records = Document.SelectNodes("//SmtpAuthSetting")
                    ' The XPath uses "SmtpAuthSetting" even though the comment above spells it
                    ' "SMTPAuthSetting"; XPath names are case-sensitive, so only the spelling in
                    ' the code matters.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    'DomainInfo
                    records = Document.SelectNodes("//AdmissionDomain/DomainInfo")
                    ' Only DomainInfo elements directly under AdmissionDomain are counted here, so
                    ' admitted and rejected domains get separate totals, e.g. two admitted and one
                    ' rejected give ArraySize 2 here and 1 in the next step.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    'DomainInfo
                    records = Document.SelectNodes("//RejectionDomain/DomainInfo")
                    ' The inserted ArraySize elements never match DomainInfo or SmtpAuthSetting,
                    ' so the order of these three passes does not change any count.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    ' Returns the children of MailReceiveSmtp without its own tags, or the whole
                    ' serializer output if this block failed.
                    serializedXml = Document.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception

                End Try

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                Document = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.MailSend "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-MailSend）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The copy is made outside the Try, so an exception from target.Copy (for instance a
            ' target of Nothing) reaches the caller instead of becoming a Nothing result.
            Dim ReverseDevice As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            ' When binary division is off, its size is cleared on the copy so only an enabled
            ' division carries a size into the XML.
            If ReverseDevice.MailSend.BinaryDivision.IsEnable = False Then
                ReverseDevice.MailSend.BinaryDivision.DivisionSize = Nothing
            End If

            ' Likewise, the server limit size is cleared unless the limit is enabled.
            If ReverseDevice.MailSend.ServerLimit.IsEnable = False Then
                ReverseDevice.MailSend.ServerLimit.LimitSize = Nothing
            End If

            ' Mdn is cleared on every call, whatever its settings, so the caller's Mdn value never
            ' reaches this serialization.
            ReverseDevice.MailSend.Mdn = Nothing

            Try
                ' Unlike most functions here, no ArraySize is inserted and the wrapper is not
                ' removed: the serializer's string is returned as is.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(ReverseDevice.MailSend, GetType(DataObjectV62.Device.AdminSetting.Network.CMailSend), MessageNamespace)

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                ReverseDevice = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.NetWare "

        ''' <summary>
        ''' DataObjectからXML文字列化（CDevice.Network.NetWare）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Same serialize, count and unwrap steps, for the NetWare section with three repeated
            ' element kinds.
            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Try
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(DataObjectV62.Device.AdminSetting.Network.CNetWare), MessageNamespace)

                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Dim records As System.Xml.XmlNodeList

                    'PServer
                    records = Document.SelectNodes("//PServer")
                    ' All PServer elements are counted and ArraySize goes under the parent of the
                    ' first one.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    'Queue
                    records = Document.SelectNodes("//Queue")
                    ' "//Queue" matches Queue elements at any depth, so queues under different
                    ' parents are added into one total placed under the first queue's parent.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    'NPrinter
                    records = Document.SelectNodes("//NPrinter")
                    ' NPrinter is handled the same way; each pass only adds ArraySize elements,
                    ' which later XPaths do not match.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    ' Drops the NetWare wrapper; a missing element leaves the full serialized
                    ' string to be returned.
                    serializedXml = Document.SelectSingleNode("//NetWare").InnerXml
                Catch ex As Exception

                End Try

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                Document = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.NetworkFax "

        ''' <summary>
        ''' DataObjectからXML文字列化（NetworkFax-Administrator設定-NetworkFax）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' NetworkFax is serialized directly with no copy, no field clearing and no ArraySize
            ' step; any exception gives Nothing.
            Try
                Dim serializedXml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.NetworkFax _
                                                          , GetType(DataObjectV62.Device.AdminSetting.Network.CNetworkFax) _
                                                          , MessageNamespace _
                                                          )

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.Ntp "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-Ntp）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Ntp is serialized as is, and the full serializer string, wrapper included, is
            ' returned.
            Try
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DataObjectV62.Device.AdminSetting.Network.CNtp), MessageNamespace)

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.OpenApi "

        ''' <summary>
        ''' DataObjectからXML文字列化（外部連携-Administrator設定-OpenApi）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Serializes the OpenApiSetting member with the COpenAPISetting type; there is no
            ' post-processing.
            Try
                Dim serializedXml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting _
                                                          , GetType(DataObjectV62.Device.AdminSetting.Network.COpenAPISetting) _
                                                          , MessageNamespace _
                                                          )

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.RawPort "

        ''' <summary>
        ''' DataObjectからXML文字列化（ジョブ送信-Administrator設定-RawPort）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The copy is taken outside the Try, so a failing target.Copy propagates to the caller
            ' rather than returning Nothing.
            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Dim ReverseDevice As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            Try
                Dim index As Integer
                ' PrintSetting is cleared on every port entry of the copy; with an empty list the
                ' loop runs zero times and nothing changes.
                For index = 0 To ReverseDevice.RawPort.PortSettingList.Count - 1 Step 1
                    ReverseDevice.RawPort.PortSettingList(index).PrintSetting = Nothing
                Next

                ' The copy with cleared print settings is what gets serialized, so the caller's
                ' port entries keep their PrintSetting values.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(ReverseDevice.RawPort, GetType(DataObjectV62.Device.AdminSetting.Network.CRawPort), MessageNamespace)

                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Dim records As System.Xml.XmlNodeList


                    'PortInfoList
                    records = Document.SelectNodes("//PortInfoList")
                    ' Counts every PortInfoList element, e.g. three entries give ArraySize 3 under
                    ' the parent of the first one.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    ' Drops the RawPort wrapper; if this block fails, the rename that follows is
                    ' applied to the full serialized string instead.
                    serializedXml = Document.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception

                End Try

                '必要な変換
                '　要素名 "PortInfoList" → "PortInfo"

                serializedXml = serializedXml.Replace("PortInfoList", "PortInfo")

                ' By this point every "PortInfoList" substring has been renamed to "PortInfo" by
                ' plain text replacement, opening and closing tags alike, e.g. "<PortInfoList>"
                ' becomes "<PortInfo>"; matching text inside values or longer names is renamed
                ' too.
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                Document = Nothing
                ReverseDevice = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.Slp "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-Slp）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Slp is serialized directly and returned whole; any exception gives Nothing.
            Try
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DataObjectV62.Device.AdminSetting.Network.CSlp), MessageNamespace)

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Network.Smime "

        ''' <summary>
        ''' DataObjectからXML文字列化（セキュリティ-ユーザセキュリティ設定-Smime）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String

            Try
                ' The copy is made inside the Try, so here a failing Copy returns Nothing instead
                ' of throwing.
                Dim tmpTargetCopy As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' The verification CN is cleared on the copy on every call, so the caller's CN
                ' value never reaches this serialization.
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DataObjectV62.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try

            Return String.Empty
        End Function

#End Region

#Region " CDevice.Snmp "

        ''' <summary>
        ''' DataObjectからXML文字列化（宛先通知-Administrator設定-Snmp）
        ''' </summary>
        ''' <param name="target">対象DataObject</param>
        ''' <param name="MessageNamespace">メッセージ用Namespace</param>
        ''' <returns>String （失敗した場合Null）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String

            ' The document is used for the Community and User ArraySize insertion before the Snmp
            ' wrapper is removed.
            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument
            ' Copied outside the Try: an exception from target.Copy goes to the caller, while
            ' later failures return Nothing.
            Dim ReverseDevice As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            Try
                ' Only at high security is EnableSnmpV1V2 cleared on the copy; otherwise its value
                ' is serialized as set.
                If IsSecurityHigh = True Then
                    'セキュリティレベル HIGH
                    'SNMP v1/v2の受信を許可するか
                    ReverseDevice.Snmp.EnableSnmpV1V2 = Nothing
                End If

                'セキュリティレベルに関係なく適用されるルール
                Dim index As Integer
                ' Runs for each SNMP user on the copy; an empty user list skips the loop.
                For index = 0 To ReverseDevice.Snmp.UserList.Count - 1 Step 1
                    With ReverseDevice.Snmp.UserList(index)
                        If .IsEnableAuthPassword = False Then
                            '認証パスワードの変更を行わない設定の場合は、
                            '認証パスワードには何も出力しない。
                            .AuthPassword = Nothing
                        End If
                        If .IsEnablePrivacyPassword = False Then
                            '暗号化パスワードの変更を行わない設定の場合は、
                            '暗号化パスワードには何も出力しない。
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next


                ' Serializes the adjusted copy, so the caller's passwords and flags stay
                ' untouched.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(ReverseDevice.Snmp, GetType(DataObjectV62.Device.AdminSetting.Network.CSnmp), MessageNamespace)

                Document.LoadXml(serializedXml)

                ' ネームスペースマネージャー生成
                Dim document_namespaceManager As New System.Xml.XmlNamespaceManager(Document.NameTable)
                document_namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Dim records As System.Xml.XmlNodeList


                    'Community
                    records = Document.SelectNodes("//Community")
                    ' All Community elements are counted and the total is placed as ArraySize
                    ' before the first child of the first community's parent.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    'User
                    records = Document.SelectNodes("//User")
                    ' "//User" matches User elements at any depth in the Snmp XML, so all of them
                    ' count toward this single ArraySize.
                    If 0 < records.Count Then
                        'インスタンス存在する場合、要素を追加する。
                        Dim parent As Xml.XmlNode = records(0).ParentNode

                        ' ArraySizeを挿入する
                        Dim element As System.Xml.XmlElement = Document.CreateElement("ArraySize")
                        element.InnerText = records.Count.ToString()
                        parent.InsertBefore(element, parent.FirstChild)
                    End If

                    ' Drops the Snmp wrapper; if this block throws, the full serialized string,
                    ' without ArraySize elements, is returned.
                    serializedXml = Document.SelectSingleNode("//Snmp").InnerXml
                Catch ex As Exception

                End Try

                ' The result is the unwrapped inner XML on success, or the raw serializer output
                ' after a swallowed failure in the ArraySize step.
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                Document = Nothing
            End Try

            Return String.Empty
        End Function

#End Region

    End Class
End Namespace
