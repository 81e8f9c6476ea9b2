' Builds XML fragments from one network-setting object, one Shared function per sub-setting, each
' passing a single property of target and its type to CXmlSerializeUtility.GetSerializedXml with
' the message namespace. The simple functions return the serializer's string unchanged. Functions
' that hold lists load that string into a new XmlDocument and put an ArraySize element, holding
' the item count, in front of the items. They then return only the inner XML of the setting's root
' element. Several first edit the object returned by target.Copy, blanking passwords, sizes of
' disabled features, per-port print settings or a CN before serializing. The functions share no
' state, and each turns an exception inside its Try into a Nothing result.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

        ' Add constant value.

#Region "#DeviceNetworkSetting->各パラメータをシリアライズ"

        ''' <summary>
        ''' シリアライズ処理(Appletalk)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Returns whatever GetSerializedXml produces for target.AppleTalk, with no ArraySize
            ' insertion and no stripping of the root element, unlike the list-handling functions
            ' below. Any exception, including target being Nothing, makes the result Nothing.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(DataObjectV521.Device.AdminSetting.Network.CAppleTalk), MessageNamespace)

            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' シリアライズ処理(Bonjour)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Same pass-through shape as the AppleTalk function: the serializer's string for
            ' target.Bonjour comes back as-is, or Nothing on any exception.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DataObjectV521.Device.AdminSetting.Network.CBonjour), MessageNamespace)

            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' シリアライズ処理(Filtering)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_Filtering"
            ' First holds the full serializer output, then, only if the inner post-processing
            ' finishes, the inner XML of the Filtering element; whichever it holds at the Return
            ' is what the caller gets.
            Dim serializedXml As String

            ' A new document is made on every call, so concurrent calls of this Shared function
            ' never share a DOM.
            Dim xmlDocument As New XmlDocument
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            ' Outer Try: a throw from serialization or from LoadXml (for example, when the
            ' returned text is not parseable XML) makes the function return Nothing.
            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(DataObjectV521.Device.AdminSetting.Network.CIPFiltering), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                ' The inner Catch is empty. If anything in this block throws, serializedXml keeps
                ' the full serializer string, root element included and without any ArraySize,
                ' even if an ArraySize was already inserted into the document before the failure.
                Try
                    ' 許可アドレス範囲リスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    ' With zero matches no ArraySize is written, so an empty list gets no count
                    ' element. Example: an Admission whose AddressRangeList holds three
                    ' AddressRange nodes gets <ArraySize>3</ArraySize> as the list's first child.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        ' The parent always has at least the selected node as a child, so
                        ' FirstChild is not Nothing here, and inserting before it puts ArraySize
                        ' ahead of every item.
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' 拒否アドレス範囲リスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    ' The Rejection list is counted on its own and its ArraySize goes into its own
                    ' AddressRangeList. The Admission insertion above does not change this count,
                    ' because the path matches AddressRange elements only.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//Filtering").InnerXml
                Catch ex As Exception
                End Try

                ' On success this is the inner XML of the first Filtering element: its children
                ' without the Filtering tags. If the inner block failed, it is the untouched
                ' serializer string.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally

                ' Runs on every exit path. The return value has already been evaluated, so
                ' clearing these locals does not change what the caller receives.
                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(FtpClient)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Pass-through for target.FtpClient: the serializer's string is returned unchanged, or
            ' Nothing if anything throws.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(DataObjectV521.Device.AdminSetting.Network.CFtpClient), MessageNamespace)

            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' シリアライズ処理(Ftpd)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Pass-through for target.Ftpd, with the same Nothing-on-exception rule.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(DataObjectV521.Device.AdminSetting.Network.CFtpd), MessageNamespace)

            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' シリアライズ処理(Ipp)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_Ipp"
            Dim serializedXml As String

            Dim xmlDocument As New XmlDocument
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            ' Same flow as the Filtering function: serialize target.Ipp, count two lists, then
            ' strip the Ipp root. Only a failure before the inner Try gives Nothing.
            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(DataObjectV521.Device.AdminSetting.Network.CIpp), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' プリンタURIリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//PrinterUriList/PrinterUri")
                    ' Counts PrinterUri elements under any PrinterUriList. With none, nothing is
                    ' added; with two, the list begins with <ArraySize>2</ArraySize>.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' 操作リスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//OperationList/Operation")
                    ' The Operation list is counted independently of the PrinterUri list, so each
                    ' list gets its own ArraySize in its own parent.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception
                End Try

                ' Returns the Ipp inner XML, or the full serializer string if the inner block
                ' threw.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally

                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(Http)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_Http"
            Dim serializedXml As String
            ' All password edits below go to the object returned by target.Copy, not to target, so
            ' the fields of target that this function reads are left as they were.
            Dim workTarget As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting

            Dim xmlDocument As New XmlDocument
            ' 2018.08.31 Modify CounterPassword change-----------------------------------------------------------------------------Start
            ' パスワードを初期値適用する印刷と適用しない印刷でシリアライズ結果が異なるため
            ' 退避しておいて、シリアライズ後に戻す
            workTarget = target.Copy
            ' 2018.08.31 Modify CounterPassword change-------------------------------------------------------------------------------End
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' When writing the counter password is not requested, both the new and the current
                ' password are cleared on the copy before serialization.
                If workTarget.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                    workTarget.Http.WebDavServerSetting.CounterPassword = Nothing
                    workTarget.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If
                ' This runs after the clearing step, so the order decides the result. With
                ' IsCounterPasswordWrite False and IsInitialPasswordCheck True, CounterPassword
                ' stays Nothing while CurrentCounterPassword ends as INITIAL_COUNTER_PASSWORD.
                If workTarget.Http.WebDavServerSetting.IsInitialPasswordCheck Then
                    workTarget.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If
                ' InitialPasswordCheck is cleared on the copy whatever the two flags are, so its
                ' value never goes into the serialized Http XML.
                workTarget.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(workTarget.Http, GetType(DataObjectV521.Device.AdminSetting.Network.CHttp), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' ポートリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//Port")
                    ' //Port matches every Port element anywhere under Http, so the count covers
                    ' all of them, while the ArraySize goes only under the parent of the first
                    ' match. Example: two Port elements sharing one parent give
                    ' <ArraySize>2</ArraySize> before them.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception
                End Try

                ' A plain text replacement, applied after the inner-XML step or to the fallback
                ' full string. It turns every self-closing CounterPassword tag into an explicit
                ' start and end tag pair. Only this exact text matches, so a tag carrying
                ' attributes or a prefix is left alone.
                serializedXml = serializedXml.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' Same textual rewrite for the current password element. Both replacements run
                ' even when the ArraySize block failed.
                serializedXml = serializedXml.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

                ' Returns the Http inner XML with the rewritten password tags, or Nothing if
                ' anything before the inner Try threw.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally
                ' Clears locals on every exit. workTarget is not cleared here, unlike in the
                ' RawPort function.
                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(Ldap)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_Ldap"
            Dim serializedXml As String

            Dim xmlDocument As New XmlDocument

            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(DataObjectV521.Device.AdminSetting.Network.CLdap), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' サーバーリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//Server")
                    ' //Server counts Server elements at any depth. The ArraySize goes under the
                    ' first match's parent, with the count of all matches.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    Dim intValue As Integer = 0
                    ' AuthenticationUserの代表追加
                    serializedXml = xmlDocument.SelectSingleNode("//Ldap").InnerXml
                Catch ex As Exception
                End Try

                ' <AuthenticationUser>から子要素の場合は要素数が含まれない為、配列数01と固定値追加 これより前に<ArraySize>1</ArraySize>存在しないと後ろに付加される為固定値
                serializedXml = serializedXml.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                ' The replacement just before this runs on whichever string the inner block left.
                ' It adds <ArraySize>1</ArraySize> after every exact <AuthenticationUserList>
                ' start tag, whatever number of users the list holds. A self-closing or
                ' attribute-bearing tag gets no count.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally
                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(Lpr)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_Lpr"
            Dim serializedXml As String

            Dim xmlDocument As New XmlDocument
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(DataObjectV521.Device.AdminSetting.Network.CLpr), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' キューリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//Queue")
                    ' Counts Queue elements anywhere in the Lpr XML and writes the total under the
                    ' first Queue's parent; with none, nothing is added.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception
                End Try

                ' Returns the Lpr inner XML, or the full serializer string if the inner block
                ' threw.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally
                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(MailReceive)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_MailReceive"

            Dim serializedXml As String

            Dim xmlDocument As New XmlDocument
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' 2019.01.29 Modify No.1744------------------------------------------------------------------------------------------------------Start
                ' 印刷データ表記指定。個別印刷がOFFの場合は値をClear
                Dim tmpTargetCopy As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' On the copy, a disabled compulsion box loses its BoxDesignationNumber before
                ' serialization; when the box is enabled, the number is serialized as set.
                If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = False Then
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If
                ' 2019.01.29 Modify No.1744--------------------------------------------------------------------------------------------------------End

                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(DataObjectV521.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' 受信アクセス許可アドレス数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//PermissionAddress")
                    ' Counts PermissionAddress elements at any depth and writes the total under
                    ' the first one's parent.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//MailReceive").InnerXml
                Catch ex As Exception
                End Try

                ' This function has no Finally; its result follows the same
                ' inner-XML-or-full-string rule as the others.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(MailReceiveSmtp)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_MailReceiveSmtp"

            Dim serializedXml As String

            Dim xmlDocument As New XmlDocument
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DataObjectV521.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try

                    selectedNodes = xmlDocument.SelectNodes("//SmtpAuthSetting")
                    ' Counts SmtpAuthSetting elements themselves, not their children, and writes
                    ' the total under the first one's parent. A single SmtpAuthSetting gives
                    ' <ArraySize>1</ArraySize> in that parent.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' 許可ドメイン名リスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//AdmissionDomain/DomainInfo")
                    ' Counts DomainInfo only under AdmissionDomain, so the rejection domains below
                    ' are not included in this total.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' 拒否ドメイン名リスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//RejectionDomain/DomainInfo")
                    ' The rejection-domain count is separate; each of the two domain lists gets
                    ' its own ArraySize.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception
                End Try

                ' Returns the MailReceiveSmtp inner XML, or the full serializer string if the
                ' inner block threw.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally

                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(MailSend)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
#Region "#GetDeviceNetworkSetting_MailSend"

            Dim serializedXml As String
            Dim workTarget As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting

            ' The copy and the edits below run before the Try. An exception here (for example,
            ' target or target.MailSend being Nothing) reaches the caller instead of becoming a
            ' Nothing result.
            workTarget = target.Copy

            ' DivisionSize is dropped from the copy only when binary division is disabled; when it
            ' is enabled, the size is serialized as set.
            If workTarget.MailSend.BinaryDivision.IsEnable = False Then
                workTarget.MailSend.BinaryDivision.DivisionSize = Nothing
            End If

            ' LimitSize follows the same rule, tied to ServerLimit.IsEnable.
            If workTarget.MailSend.ServerLimit.IsEnable = False Then
                workTarget.MailSend.ServerLimit.LimitSize = Nothing
            End If

            ' Mdn is cleared on the copy on every call, whatever its value, before the copy is
            ' serialized.
            workTarget.MailSend.Mdn = Nothing

            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(workTarget.MailSend, GetType(DataObjectV521.Device.AdminSetting.Network.CMailSend), MessageNamespace)

                ' No ArraySize step here: the serializer output for the edited copy is returned
                ' unchanged.
                Return serializedXml

            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally
                ' Clears the local reference to the copy on every exit; the returned string is
                ' unaffected.
                workTarget = Nothing
            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(NetWare)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_NetWare"

            Dim serializedXml As String

            Dim xmlDocument As New XmlDocument
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(DataObjectV521.Device.AdminSetting.Network.CNetWare), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' Pserverリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//PServer")
                    ' PServer elements are counted at any depth, with the total written under the
                    ' first match's parent.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' キューリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//Queue")
                    ' //Queue matches Queue elements anywhere in the NetWare XML, so the total
                    ' includes every Queue, while only the first match's parent gets the
                    ' ArraySize.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' Nprinterリスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//NPrinter")
                    ' NPrinter elements are counted the same way, adding a third independent
                    ' ArraySize.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//NetWare").InnerXml
                Catch ex As Exception
                End Try

                ' Returns the NetWare inner XML, or the full serializer string if the inner block
                ' threw.
                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally

                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(NetworkFax)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

#Region "#GetDeviceNetworkSetting_NetworkFax"

            ' Pass-through for target.NetworkFax: the serializer's string is returned as-is, or
            ' Nothing on any exception.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(DataObjectV521.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)
            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(Ntp)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Pass-through for target.Ntp, with the same rule.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DataObjectV521.Device.AdminSetting.Network.CNtp), MessageNamespace)
            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' シリアライズ処理(OpenAPI)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' OpenAPI

            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(DataObjectV521.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)
            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' シリアライズ処理(RawPort)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nsMgr As XmlNamespaceManager
            Dim selectedNodes As XmlNodeList
#Region "#GetDeviceNetworkSetting_RawPort"
            Dim serializedXml As String
            Dim workTarget As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting

            Dim xmlDocument As New XmlDocument
            ' The copy is made outside the Try, so an exception from Copy (such as target being
            ' Nothing) reaches the caller rather than returning Nothing.
            workTarget = target.Copy
            Dim newElement As XmlElement
            Dim parentNode As XmlNode

            Try
                ' PortInfoPrintはシリアライズしない
                Dim intSubIndex As Integer = 0
                ' The loop clears PrintSetting on every port of the copy. An empty PortSettingList
                ' gives the range 0 To -1 and runs no iterations; a Nothing list throws and the
                ' function returns Nothing.
                For intSubIndex = 0 To workTarget.RawPort.PortSettingList.Count - 1
                    'ポートごとに需要が異なる為DtoにNothingを代入
                    workTarget.RawPort.PortSettingList(intSubIndex).PrintSetting = Nothing
                Next

                ' シリアライズ処理
                serializedXml = CXmlSerializeUtility.GetSerializedXml(workTarget.RawPort, GetType(DataObjectV521.Device.AdminSetting.Network.CRawPort), MessageNamespace)

                ' ArraySize要素追加
                xmlDocument.LoadXml(serializedXml)
                nsMgr = New XmlNamespaceManager(xmlDocument.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)
                Try
                    ' ポート情報リスト数をArraySizeに設定する
                    selectedNodes = xmlDocument.SelectNodes("//PortInfoList")
                    ' The path matches PortInfoList elements themselves, not children of a list.
                    ' If the XML has three PortInfoList elements under one parent, that parent
                    ' gets <ArraySize>3</ArraySize> first.
                    If selectedNodes.Count > 0 Then
                        parentNode = selectedNodes(0).ParentNode

                        newElement = xmlDocument.CreateElement("ArraySize")
                        newElement.InnerText = selectedNodes.Count.ToString()
                        parentNode.InsertBefore(newElement, parentNode.FirstChild)
                    End If

                    ' ※ArraySize要素を設定した場合は必ず以下を実行する
                    serializedXml = xmlDocument.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception
                End Try

                ' Renames every occurrence of the text PortInfoList, in start and end tags alike,
                ' so <PortInfoList>…</PortInfoList> becomes <PortInfo>…</PortInfo>. This must come
                ' after the XPath query above, which looks for the old name. Any other text
                ' holding that substring is rewritten as well.
                serializedXml = serializedXml.Replace("PortInfoList", "PortInfo")

                Return serializedXml
            Catch ex As Exception
                'エラー処理
                Return Nothing
            Finally

                selectedNodes = Nothing
                parentNode = Nothing
                xmlDocument = Nothing
                ' Unlike the other Finally blocks, this one also drops the reference to the edited
                ' copy.
                workTarget = Nothing

            End Try
#End Region
        End Function

        ''' <summary>
        ''' シリアライズ処理(Slp)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Pass-through for target.Slp: the serializer's string, or Nothing on any exception.
            Try
                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DataObjectV521.Device.AdminSetting.Network.CSlp), MessageNamespace)
            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        'REQ-141 共通ルート証明書設定 Start
        ''' <summary>
        ''' シリアライズ処理(SMIME)
        ''' </summary>
        ''' <param name="target">シリアライズ対象</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>シリアライズされた値(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String
            ' If Smime or VerificationStrength is Nothing, the assignment throws and the method
            ' returns Nothing.
            Try
                ' OracleにCNを保存するカラムが無い為、シリアライズでCNを除外するために
                ' DTOにNothingを代入
                Dim tmpTargetCopy As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' Only the copy's VerificationStrength.CN is blanked; everything else under Smime
                ' is serialized as it stands, with no ArraySize step.
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                ' シリアライズ処理
                Return CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DataObjectV521.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)
            Catch ex As Exception
                'エラー処理
                Return Nothing
            End Try

        End Function

        'REQ-141 共通ルート証明書設定 End

#End Region

    End Class
End Namespace
