' Turns sections of a device network settings object into XML message fragments, with one shared
' function per section. Each function passes one sub-object of target, with its type and the
' message namespace, to CXmlSerializeUtility.GetSerializedXml. Several functions first blank
' fields on the object returned by target.Copy before serializing, such as disabled sizes, unused
' passwords or print settings. The sections that hold lists then reload the XML, insert an
' ArraySize element with each list's element count ahead of that list, and return only the inner
' XML of the section's root element. The other sections return the serialized string as is; a
' failure in serializing or loading returns Nothing, while a failure inside the counting step is
' swallowed.
Imports DRADEVIO.bt.psa.v4.BaseLibrary

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' デバイスネットワーク設定情報:LPR を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            'WORK
            Dim xdoc As New Xml.XmlDocument
            Dim nodeList As Xml.XmlNodeList
            Dim node As Xml.XmlNode
            Dim element As Xml.XmlElement

            Try
                ' Any exception from serializing here or from LoadXml below falls to the outer
                ' Catch, and the function returns Nothing.
                buf = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(DataObjectV71.Device.AdminSetting.Network.CLpr), MessageNamespace)

                'メッセージに要素数を挿入
                xdoc.LoadXml(buf)
                Dim nstable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xdoc.NameTable)
                nstable.AddNamespace("m", MessageNamespace)

                ' If a query or the InnerXml step throws, the exception is dropped and buf still
                ' holds the whole serialized XML. Edits to xdoc reach buf only through the final
                ' InnerXml assignment.
                Try
                    'Queueリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//Queue")
                    ' Example: three Queue elements give nodeList.Count = 3, so
                    ' <ArraySize>3</ArraySize> is inserted ahead of the list. With no Queue
                    ' elements, nothing is inserted.
                    If nodeList.Count > 0 Then
                        ' //Queue matches at any depth, so the count covers every Queue in the
                        ' document. The ArraySize element goes only under the parent of the first
                        ' match.
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        ' FirstChild is never Nothing here, because the parent holds at least the
                        ' matched Queue.
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'ペイロード部のみを返す
                    buf = xdoc.SelectSingleNode("//Lpr").InnerXml

                Catch ex As Exception
                    'XPath解析エラーは無視
                End Try

                ' Returns the children of the Lpr element, including the inserted ArraySize but
                ' without the Lpr wrapper. If the inner Try swallowed an error, the unmodified
                ' serialized string is returned instead.
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            Finally
                ' The Return value is already evaluated when Finally runs, so clearing these
                ' locals does not change what the caller receives.
                nodeList = Nothing
                node = Nothing
                xdoc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:メール受信 を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            'WORK
            Dim xdoc As New Xml.XmlDocument

            ' The Copy call sits inside this Try, so a failure while copying also returns Nothing.
            Try
                ''---START V4.1 要件No.10 強制蓄積ボックスNo格納処理追加
                Dim tmpTargetCopy As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' When the forced box is disabled, its designation number is set to Nothing on the
                ' copy. The copy, not target, is edited and serialized.
                If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = False Then
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If
                ''---END V4.1;
                buf = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(DataObjectV71.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                'メッセージに要素数を挿入
                Dim nodeList As Xml.XmlNodeList
                Dim node As Xml.XmlNode
                Dim element As Xml.XmlElement
                ' Uses the same counting pattern as the LPR section, here over PermissionAddress
                ' elements.
                xdoc.LoadXml(buf)
                Dim nstable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xdoc.NameTable)
                nstable.AddNamespace("m", MessageNamespace)

                Try
                    'PermissionAddressリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//PermissionAddress")
                    ' Example: two PermissionAddress elements insert <ArraySize>2</ArraySize> as
                    ' the first child of their parent. The count includes PermissionAddress
                    ' elements at any depth.
                    If nodeList.Count > 0 Then
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'ペイロード部のみを返す
                    buf = xdoc.SelectSingleNode("//MailReceive").InnerXml

                Catch ex As Exception
                    'XPath解析エラーは無視
                End Try

                ' Returns the children of MailReceive, or the whole serialized XML if the inner
                ' Try swallowed an error.
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:SMTP受信 を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            'WORK
            Dim xdoc As New Xml.XmlDocument
            Dim nodeList As Xml.XmlNodeList
            Dim node As Xml.XmlNode
            Dim element As Xml.XmlElement

            Try
                buf = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DataObjectV71.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)

                'メッセージに要素数を挿入
                xdoc.LoadXml(buf)
                Dim nstable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xdoc.NameTable)
                nstable.AddNamespace("m", MessageNamespace)

                ' Three lists are counted in turn, and each insertion touches only its own parent.
                ' An exception in any step skips the remaining counts and the InnerXml extraction.
                Try
                    'SmtpAuthSettingリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//SmtpAuthSetting")
                    If nodeList.Count > 0 Then
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'AdmissionDomain DomainInfoリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    ' The path matches only DomainInfo children of AdmissionDomain, so admission
                    ' and rejection domains are counted separately. For example, 4 admitted and 1
                    ' rejected give ArraySize 4 under AdmissionDomain and 1 under RejectionDomain.
                    If nodeList.Count > 0 Then
                        ' The parent here is the AdmissionDomain element itself, so ArraySize
                        ' becomes its first child.
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'RejectionDomain DomainInfoリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//RejectionDomain/DomainInfo")
                    If nodeList.Count > 0 Then
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'ペイロード部のみを返す
                    buf = xdoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception
                    'XPath解析エラーは無視
                End Try

                ' Returns the inner XML of MailReceiveSmtp, or the full serialized string if any
                ' counting step threw.
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            Finally
                nodeList = Nothing
                node = Nothing
                xdoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:メール送信 を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            'WORK
            Dim newTarget As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

            '空処理
            If newTarget.MailSend.SMTPServerLoadReductionSetting <> "ServerSendAfterBinaryDivision" Then
                ' DivisionSize is cleared only when the load-reduction setting is not
                ' ServerSendAfterBinaryDivision and binary division is also disabled. With
                ' ServerSendAfterBinaryDivision, the size is kept even when IsEnable is False.
                If newTarget.MailSend.BinaryDivision.IsEnable = False Then
                    newTarget.MailSend.BinaryDivision.DivisionSize = Nothing
                End If
            End If
            ' LimitSize is cleared whenever the server limit is disabled. Mdn, below, is cleared
            ' unconditionally.
            If newTarget.MailSend.ServerLimit.IsEnable = False Then
                newTarget.MailSend.ServerLimit.LimitSize = Nothing
            End If

            'MDN Partial
            newTarget.MailSend.Mdn = Nothing

            ' Only serialization is guarded here. The Copy and the edits above run outside the
            ' Try, so their exceptions reach the caller rather than becoming Nothing.
            Try
                ' There is no ArraySize step in this function, so the serialized string is
                ' returned with its root element included.
                buf = CXmlSerializeUtility.GetSerializedXml(newTarget.MailSend, GetType(DataObjectV71.Device.AdminSetting.Network.CMailSend), MessageNamespace)
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            Finally
                newTarget = Nothing
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:NetworkFAX を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            Try
                ' Serialized without field edits or ArraySize insertion, so the result keeps its
                ' root element.
                buf = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(DataObjectV71.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:NTP を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            Try
                ' Follows the same direct path as NetworkFax and returns Nothing on failure.
                buf = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DataObjectV71.Device.AdminSetting.Network.CNtp), MessageNamespace)
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:OpenAPI を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            Try
                ' Serializes target.OpenApiSetting as COpenAPISetting with no post-processing.
                buf = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(DataObjectV71.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:Raw印刷 を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            'WORK
            Dim xdoc As New Xml.XmlDocument
            Dim nodeList As Xml.XmlNodeList
            Dim node As Xml.XmlNode
            Dim element As Xml.XmlElement
            ' The copy is taken before the Try, so a failure in Copy reaches the caller. The edits
            ' below change only this copy.
            Dim newTarget As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

            Try
                'Rawモード印刷設定を削除
                For i As Integer = 0 To newTarget.RawPort.PortSettingList.Count - 1
                    ' Every port entry loses its PrintSetting before serialization. An empty
                    ' PortSettingList makes the loop run zero times.
                    newTarget.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                buf = CXmlSerializeUtility.GetSerializedXml(newTarget.RawPort, GetType(DataObjectV71.Device.AdminSetting.Network.CRawPort), MessageNamespace)

                'メッセージに要素数を挿入
                xdoc.LoadXml(buf)
                Dim nstable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xdoc.NameTable)
                nstable.AddNamespace("m", MessageNamespace)

                ' The query must use the serialized name PortInfoList, because the rename to
                ' PortInfo happens after this block. That later Replace is a plain text
                ' substitution over the whole string: it renames opening and closing tags and any
                ' text containing PortInfoList, and it runs even when this block failed.
                Try
                    'PortInfoList リストのサイズを取得
                    nodeList = xdoc.SelectNodes("//PortInfoList")
                    ' Example: two PortInfoList elements insert <ArraySize>2</ArraySize> ahead of
                    ' them in their parent. After the rename, that count describes the PortInfo
                    ' elements.
                    If nodeList.Count > 0 Then
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'ペイロード部のみを返す
                    buf = xdoc.SelectSingleNode("//RawPort").InnerXml

                Catch ex As Exception
                    'XPath解析エラーは無視
                End Try

                ' 2023.02.08 UT0-1231 Start
                buf = buf.Replace("PortInfoList", "PortInfo")
                ' 2023.02.08 UT0-1231 End

                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            Finally
                nodeList = Nothing
                node = Nothing
                xdoc = Nothing
                newTarget = Nothing
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:SLP を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            Try
                ' Plain serialization of target.Slp, returning Nothing on failure.
                buf = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DataObjectV71.Device.AdminSetting.Network.CSlp), MessageNamespace)
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:S/MIME を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <param name="IsPkiMode">PKIモード</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String
            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            Try
                ' Only the copy is edited: VerificationStrength.CN is set to Nothing before
                ' serializing. The remaining S/MIME settings are serialized unchanged, with no
                ' ArraySize step.
                Dim tmpTargetCopy As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing '検証強度設定のみ

                buf = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DataObjectV71.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            End Try
        End Function

        ''' <summary>
        ''' デバイスネットワーク設定情報:SNMP を XML文字列に変換します。
        ''' </summary>
        ''' <param name="target">変換するオブジェクト</param>
        ''' <param name="MessageNamespace">メッセージXML の Namespace</param>
        ''' <param name="IsSecurityHigh">高セキュリティモード</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String

            'OUTPUT
            Dim buf As String            'メッセージのXML文字列

            'WORK
            Dim xdoc As New Xml.XmlDocument
            Dim nodeList As Xml.XmlNodeList
            Dim node As Xml.XmlNode
            Dim element As Xml.XmlElement
            ' Copy runs before the Try, so its exceptions reach the caller. The edits below change
            ' only this copy.
            Dim newTarget As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

            Try
                ' In high security mode, EnableSnmpV1V2 is cleared on the copy; otherwise it is
                ' serialized as set.
                If IsSecurityHigh Then
                    newTarget.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' For each user, a password whose enable flag is False is set to Nothing. For
                ' example, a user with auth enabled and privacy disabled keeps AuthPassword and
                ' loses PrivacyPassword.
                For serial As Integer = 0 To newTarget.Snmp.UserList.Count - 1
                    With newTarget.Snmp.UserList(serial)
                        If .IsEnableAuthPassword = False Then
                            .AuthPassword = Nothing
                        End If
                        If .IsEnablePrivacyPassword = False Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next

                buf = CXmlSerializeUtility.GetSerializedXml(newTarget.Snmp, GetType(DataObjectV71.Device.AdminSetting.Network.CSnmp), MessageNamespace)

                'メッセージに要素数を挿入
                xdoc.LoadXml(buf)
                Dim nstable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xdoc.NameTable)
                nstable.AddNamespace("m", MessageNamespace)

                ' Community and User lists are counted separately. Each query matches at any
                ' depth, and each count goes under the parent of its first match.
                Try
                    'Communityリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//Community")
                    If nodeList.Count > 0 Then
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'Userリストのサイズを取得
                    nodeList = xdoc.SelectNodes("//User")
                    ' Example: three users yield <ArraySize>3</ArraySize> as the first child of
                    ' the parent of the User list.
                    If nodeList.Count > 0 Then
                        node = nodeList(0).ParentNode
                        element = xdoc.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'ペイロード部のみを返す
                    buf = xdoc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception
                    'XPath解析エラーは無視
                End Try

                ' Returns the inner XML of Snmp, or the full serialized string if the counting
                ' block threw.
                Return buf

            Catch ex As Exception
                Return Nothing '失敗した場合は、Nothing を返却
            Finally
                nodeList = Nothing
                node = Nothing
                xdoc = Nothing
            End Try
        End Function
    End Class
End Namespace
