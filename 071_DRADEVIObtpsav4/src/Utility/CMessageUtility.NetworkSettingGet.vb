' Builds XML message bodies for the network-setting sections of a device's administrator settings,
' with one shared function per section of a CDeviceNetworkSetting. Each function serializes its
' section through CXmlSerializeUtility.GetSerializedXml, using the caller's namespace. For
' sections that hold lists, the text is then loaded into an XmlDocument, an ArraySize element with
' the item count is inserted at the head of each list, and only the inner XML of the section's
' root element is returned. Several sections (Http, MailSend, RawPort, Smime, Snmp) first work on
' the object from target.Copy, setting fields to Nothing before serialization. The functions share
' only the INITIAL_COUNTER_PASSWORD constant and can be called in any order.
#Region " Imports "

Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter

#End Region

#Region " Class "

Namespace Utility
    Partial Public Class CMessageUtility

#Region " Constant "
        ''' <summary>
        ''' Value written into the WebDAV CurrentCounterPassword by GetDeviceNetworkSetting_Http
        ''' whenever IsInitialPasswordCheck is True; no other function here reads it.
        ''' </summary>
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"
#End Region


#Region " Shared Method "

#Region " Public Method "

#Region " Get Device NetworkSetting Message "

        ''' <summary>メッセージ生成(NetworkSetting内、Filtering)</summary>
        ''' <param name="target">NetworkSetting内、Filtering</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            ' The outer Try turns any failure in serialization or LoadXml into a Nothing result; a
            ' Nothing target also ends here and returns Nothing.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(CIPFiltering), MessageNamespace)

                ' The serialized text must be parsed because the ArraySize counts are inserted as
                ' DOM nodes; text that is not well-formed XML throws here and the function returns
                ' Nothing.
                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                ' Errors in this inner block are ignored: if an XPath step or the Filtering lookup
                ' fails (for example SelectSingleNode returning Nothing), result still holds the
                ' raw serialized text from the outer step, without any ArraySize elements.
                Try
                    '※ArraySize要素の設定=================================================
                    '許可IPアドレス範囲数
                    nodelist = xmlDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    ' Permitted ranges are counted on their own. For example, three AddressRange
                    ' nodes under Admission/AddressRangeList give an ArraySize element with text
                    ' 3, placed as the first child of that AddressRangeList ahead of the ranges;
                    ' an empty list gets no ArraySize element at all.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '拒否IPアドレス範囲数
                    nodelist = xmlDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    ' Same step for the Rejection list. Its count is independent of the Admission
                    ' count, so two rejected ranges yield ArraySize 2 even when five ranges are
                    ' permitted.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//Filtering").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                ' On success this is the InnerXml of the Filtering element, so the wrapper tag
                ' itself is dropped and only its children, with the inserted ArraySize elements,
                ' are returned.
                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                ' Clearing the locals here does not affect the value already chosen by Return.
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、FtpClient)</summary>
        ''' <param name="target">NetworkSetting内、FtpClient</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Sections without lists are returned exactly as serialized, wrapper element included,
            ' unlike the list-bearing sections, which return only inner XML.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(CFtpClient), MessageNamespace)

                Return result

            Catch ex As Exception

                ' Any exception, including one from a Nothing target, yields Nothing instead of
                ' reaching the caller.
                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Ftpd)</summary>
        ''' <param name="target">NetworkSetting内、Ftpd</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Plain pass-through like GetDeviceNetworkSetting_FtpClient: the full serialized Ftpd
            ' text on success, Nothing on any exception.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(CFtpd), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Ipp)</summary>
        ''' <param name="target">NetworkSetting内、Ipp</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            ' Follows the same serialize, parse, count and unwrap sequence as
            ' GetDeviceNetworkSetting_Filtering, here with two lists.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(CIpp), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    'プリンタURL一覧
                    nodelist = xmlDoc.SelectNodes("//PrinterUriList/PrinterUri")
                    ' Counts every PrinterUri under a PrinterUriList anywhere in the document and
                    ' puts the total under the first one's parent; with one list, four URIs
                    ' produce ArraySize 4 as its first child.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    '動作一覧
                    nodelist = xmlDoc.SelectNodes("//OperationList/Operation")
                    ' Operation entries get their own ArraySize under OperationList. The
                    ' PrinterUri step above does not change this count, because inserted ArraySize
                    ' elements are never matched by these paths.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                ' Either the Ipp element's inner XML with both counts, or the unmodified
                ' serialized text if the inner block failed.
                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Http)</summary>
        ''' <param name="target">NetworkSetting内、Http</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            '変更値を設定する。設定値を変更する場合はここに追加
            Dim paramval As CDeviceNetworkSetting = target.Copy

            ' All edits below are made on paramval, the object returned by target.Copy, rather
            ' than on target. target.Copy runs before this Try, so an exception there reaches the
            ' caller instead of producing Nothing.
            Try
                'Http設定のIsCounterPasswordWrite=falseの時、WebDavパスワード情報を設定しない
                If (Not paramval.Http.WebDavServerSetting.IsCounterPasswordWrite) Then
                    ' When IsCounterPasswordWrite is False, both WebDAV password fields are
                    ' cleared, so neither stored value reaches the serializer.
                    paramval.Http.WebDavServerSetting.CounterPassword = Nothing
                    paramval.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If

                'Http設定のWebDAV認証／IsInitialPasswordCheck=trueの時、CurrentCounterPasswordには"sysadm"を設定する。
                If (paramval.Http.WebDavServerSetting.IsInitialPasswordCheck) Then
                    ' This runs after the clearing step, so it takes precedence. With
                    ' IsCounterPasswordWrite False and IsInitialPasswordCheck True,
                    ' CounterPassword ends up Nothing while CurrentCounterPassword holds
                    ' INITIAL_COUNTER_PASSWORD.
                    paramval.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If

                'IsInitialPasswordCheck
                'パスワード状態確認は要素出力を抑制する
                paramval.Http.WebDavServerSetting.InitialPasswordCheck = Nothing


                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(paramval.Http, GetType(CHttp), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    'ポート番号一覧
                    nodelist = xmlDoc.SelectNodes("//Port")
                    ' //Port matches Port elements anywhere in the Http document, and the total
                    ' goes under the parent of the first match; two Port entries give ArraySize 2
                    ' ahead of them.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                '■不要な項目を削除 メッセージ変換時に空要素の抑制がかかるため
                result = result.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' Together with the line above, this rewrites the self-closing forms into explicit
                ' start and end tags so the empty password elements are kept. Only the exact text
                ' with a space before the slash, as XmlDocument writes empty elements, is matched.
                ' It runs outside the inner Try, so it applies to unwrapped and raw text alike.
                result = result.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

                Return result

            Catch ex As Exception

                ' Reached on any failure in this Try, such as a Nothing Http section or serialized
                ' text that LoadXml cannot parse.
                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Ldap)</summary>
        ''' <param name="target">NetworkSetting内、Ldap</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            ' Counts Server entries like the other sections, then adds a fixed ArraySize to the
            ' authentication user list by text replacement after unwrapping.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(CLdap), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    'サーバ一覧
                    nodelist = xmlDoc.SelectNodes("//Server")
                    ' Every Server element in the document is counted; three servers give
                    ' ArraySize 3, inserted as the first child of the first server's parent.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    '----------------------------------------------------------------------
                    '認証ユーザー一覧（仕様変更によりArraySizeを設定する）
                    Dim index As Integer = 0
                    '----------------------------------------------------------------------------

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//Ldap").InnerXml

                Catch ex As Exception
                    '無視
                End Try

                '要素の追加を行い必要な要素に対してArraySize要素を追加する。
                result = result.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                ' The Replace above inserts ArraySize with the literal value 1 right after each
                ' exact <AuthenticationUserList> start tag, whatever the list holds. A tag with
                ' attributes or a self-closing empty list is not matched. For example,
                ' <AuthenticationUserList>...</AuthenticationUserList> becomes
                ' <AuthenticationUserList><ArraySize>1</ArraySize>...</AuthenticationUserList>.
                Return result

            Catch ex As Exception

                ' Failures in serialization, parsing or the Replace on a Nothing result all end
                ' here and return Nothing.
                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Lpr)</summary>
        ''' <param name="target">NetworkSetting内、Lpr</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            ' Same sequence as the other list-bearing sections, with a single list.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(CLpr), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    nodelist = xmlDoc.SelectNodes("//Queue")
                    ' All Queue elements are counted together; two queues give ArraySize 2 as the
                    ' first child of the first queue's parent. With no queues, the document is
                    ' left as serialized before unwrapping.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                ' Returns the Lpr element's inner XML, or the raw serialized text if the inner
                ' block threw.
                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、MailReceive)</summary>
        ''' <param name="target">NetworkSetting内、MailReceive</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' No post-processing: returns the MailReceive section exactly as GetSerializedXml
            ' produces it, or Nothing on any exception.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.MailReceive, GetType(CMailReceive), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、MailReceiveSmtp)</summary>
        ''' <param name="target">NetworkSetting内、MailReceiveSmtp</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            ' Three lists are counted here, each getting its own ArraySize as the first child of
            ' its list element before the MailReceiveSmtp wrapper is stripped.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(CMailReceiveSmtp), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    '受信SMTP設定一覧
                    nodelist = xmlDoc.SelectNodes("//SmtpAuthSetting")
                    ' SmtpAuthSetting is matched anywhere in the document; for example, two
                    ' entries give ArraySize 2 ahead of them in their parent.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    '受信ドメイン設定一覧(ドメイン名入力ホワイトリスト)
                    nodelist = xmlDoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    ' Allowed-domain entries are counted only under AdmissionDomain, so DomainInfo
                    ' elements under RejectionDomain do not add to this count.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    '受信ドメイン設定一覧(ドメイン名入力ブラックリスト)
                    nodelist = xmlDoc.SelectNodes("//RejectionDomain/DomainInfo")
                    ' Same for RejectionDomain. The path prefix keeps the two DomainInfo lists
                    ' apart, so three allowed and one rejected domain produce ArraySize 3 and
                    ' ArraySize 1 respectively.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                ' Either the inner XML with up to three counts, or the raw serialized text if the
                ' inner block failed.
                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、MailSend)</summary>
        ''' <param name="target">NetworkSetting内、MailSend</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim result As String

            '変更値を設定する。
            Dim paramval As CDeviceNetworkSetting = target.Copy
            ' The Copy and all field clearing here run before the Try, so a Nothing target or
            ' MailSend section throws to the caller instead of returning Nothing. DivisionSize is
            ' cleared only while binary division is disabled, and LimitSize below only while the
            ' server limit is disabled, so a size stays set only when its feature is enabled.
            If Not paramval.MailSend.BinaryDivision.IsEnable Then
                paramval.MailSend.BinaryDivision.DivisionSize = Nothing
            End If

            If Not paramval.MailSend.ServerLimit.IsEnable Then
                paramval.MailSend.ServerLimit.LimitSize = Nothing
            End If

            ' Mdn is cleared on every call, regardless of any flag.
            paramval.MailSend.Mdn = Nothing

            ' Only serialization is guarded. No ArraySize step or unwrapping is done, so the full
            ' MailSend element is returned.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(paramval.MailSend, GetType(CMailSend), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                paramval = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、NetWare)</summary>
        ''' <param name="target">NetworkSetting内、NetWare</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            ' Counts three lists, PServer, Queue and NPrinter, each matched anywhere in the
            ' document, then returns the NetWare element's inner XML.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(CNetWare), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    'Pserver一覧
                    nodelist = xmlDoc.SelectNodes("//PServer")
                    ' Four PServer elements give ArraySize 4 as the first child of their parent; a
                    ' missing list inserts nothing.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    'キュー一覧
                    nodelist = xmlDoc.SelectNodes("//Queue")
                    ' Queue entries are counted across the whole NetWare document, so queues under
                    ' different parents are summed into one ArraySize placed under the first
                    ' queue's parent.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    'プリンタ一覧
                    nodelist = xmlDoc.SelectNodes("//NPrinter")
                    ' NPrinter follows the same rule; the earlier inserts do not shift this count,
                    ' since only NPrinter elements match.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//NetWare").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                ' Returns the NetWare element's inner XML, or the raw serialized text if the inner
                ' block threw.
                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、NetworkFax)</summary>
        ''' <param name="target">NetworkSetting内、NetworkFax</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Pass-through: the full serialized NetworkFax section, or Nothing on any exception.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(CNetworkFax), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Ntp)</summary>
        ''' <param name="target">NetworkSetting内、Ntp</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Pass-through: the full serialized Ntp section, or Nothing on any exception.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(CNtp), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、OpenApiSetting)</summary>
        ''' <param name="target">NetworkSetting内、OpenApiSetting</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The OpenApiSetting section is serialized as COpenAPISetting and returned whole, or
            ' Nothing on any exception.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(COpenAPISetting), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、RawPort)</summary>
        ''' <param name="target">NetworkSetting内、RawPort</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            '変更値を設定する。設定値を変更する場合はここに追加
            Dim paramval As CDeviceNetworkSetting = target.Copy

            ' target.Copy runs before this Try, so a failure there propagates. Everything after
            ' it, including clearing PrintSetting on each port entry, is inside the Try and turns
            ' failures into Nothing.
            Try
                'PrintSettingは送信を行わない
                Dim Index As Integer = 0
                ' For a list with zero entries the range is 0 To -1 and the loop body never runs;
                ' a Nothing PortSettingList throws, and the function returns Nothing.
                For Index = 0 To paramval.RawPort.PortSettingList.Count - 1
                    paramval.RawPort.PortSettingList(Index).PrintSetting = Nothing
                Next

                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(paramval.RawPort, GetType(CRawPort), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================
                    'ポート設定最大数
                    nodelist = xmlDoc.SelectNodes("//PortInfoList")
                    ' Here the counted elements are the PortInfoList elements themselves, so the
                    ' ArraySize goes under the parent of the first one; three PortInfoList
                    ' elements give ArraySize 3 ahead of them.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                'Expert設定
                result = result.Replace("PortInfoList", "PortInfo")

                ' The preceding Replace renames every occurrence of the text PortInfoList, in tags
                ' and in any matching text content, so <PortInfoList>...</PortInfoList> becomes
                ' <PortInfo>...</PortInfo>. It runs on whichever result the inner block left.
                Return result

            Catch ex As Exception

                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
                paramval = Nothing
            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Slp)</summary>
        ''' <param name="target">NetworkSetting内、Slp</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Pass-through: the full serialized Slp section, or Nothing on any exception.
            Try
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                result = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(CSlp), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Smime)</summary>
        ''' <param name="target">NetworkSetting内、Smime</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Here the Copy happens inside the Try, so a failure while copying also returns
            ' Nothing.
            Try
                '値の存在しないCN情報を送信しない
                Dim tmpTargetCopy As CDeviceNetworkSetting = target.Copy
                ' CN on VerificationStrength is cleared on every call before serialization;
                ' nothing else in the Smime section is changed, and no ArraySize step runs.
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing
                '電子証明書設定対象の情報はIDのみの為、それ以外の情報は設定しない
                '対象のDOインスタンスをXmlへシリアライズ
                Dim result As String
                ' CN is set to Nothing on a copy, so the caller's object keeps its CN value.
                result = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(CSmimeSetting), MessageNamespace)

                Return result

            Catch ex As Exception

                Return Nothing

            End Try

        End Function

        ''' <summary>メッセージ生成(NetworkSetting内、Snmp)</summary>
        ''' <param name="target">NetworkSetting内、Snmp</param>
        ''' <param name="IsSecurityHigh">高セキュリティモードの有無</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>電子証明書設定DO</remarks>
        Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, IsSecurityHigh As Boolean) As String

            Dim xmlDoc As New XmlDocument
            Dim ns As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim parentnode As XmlNode
            Dim newElement As XmlElement
            Dim result As String

            'SnmpV1V2対応対象外の場合、Expert DOの設定値を変更する
            Dim paramval As CDeviceNetworkSetting = target.Copy

            ' target.Copy is called before this Try, so its failures reach the caller; all edits
            ' from here on apply to paramval.
            Try
                If (IsSecurityHigh = True) Then
                    ' With IsSecurityHigh True, EnableSnmpV1V2 is set to Nothing before
                    ' serialization; when False, it keeps whatever value the copy holds.
                    paramval.Snmp.EnableSnmpV1V2 = Nothing
                End If

                'ユーザー毎のExpert設定対象外項目をNothingに変換
                For Index As Integer = 0 To paramval.Snmp.UserList.Count - 1

                    ' Each user is handled on its own; with zero users the loop runs zero times.
                    Dim snmpuser As CSnmpUser = paramval.Snmp.UserList(Index)

                    '認証パスワード有効の場合
                    If (Not snmpuser.IsEnableAuthPassword) Then
                        ' AuthPassword is cleared when IsEnableAuthPassword is False and left as
                        ' is when True.
                        snmpuser.AuthPassword = Nothing
                    End If

                    '暗号化パスワード有効の場合
                    If (Not snmpuser.IsEnablePrivacyPassword) Then
                        ' PrivacyPassword follows its own flag, so a user with auth enabled and
                        ' privacy disabled keeps AuthPassword but loses PrivacyPassword.
                        snmpuser.PrivacyPassword = Nothing
                    End If

                    '変数オブジェクトを解放
                    snmpuser = Nothing

                Next

                '対象のDOインスタンスをXmlへシリアライズ
                result = CXmlSerializeUtility.GetSerializedXml(paramval.Snmp, GetType(CSnmp), MessageNamespace)

                xmlDoc.LoadXml(result)
                ns = New XmlNamespaceManager(xmlDoc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    '※ArraySize要素の設定=================================================

                    'コミュニティ一覧
                    nodelist = xmlDoc.SelectNodes("//Community")
                    ' Community entries anywhere are counted; two communities give ArraySize 2
                    ' ahead of them in their parent.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If

                    'ユーザー一覧
                    nodelist = xmlDoc.SelectNodes("//User")
                    ' //User matches User elements at any depth in the Snmp document, and the
                    ' total goes under the first match's parent, after the Community step has
                    ' already inserted its own ArraySize.
                    If nodelist.Count > 0 Then
                        parentnode = nodelist(0).ParentNode
                        newElement = xmlDoc.CreateElement("ArraySize")
                        newElement.InnerText = nodelist.Count.ToString
                        parentnode.InsertBefore(newElement, parentnode.FirstChild)
                    End If
                    '======================================================================

                    '不要な項目を削除
                    result = xmlDoc.SelectSingleNode("//Snmp").InnerXml
                Catch ex As Exception
                    '無視
                End Try

                ' Returns the Snmp element's inner XML with both counts, or the raw serialized
                ' text if the inner block failed.
                Return result

            Catch ex As Exception

                ' Also reached when the Snmp section or its UserList is Nothing.
                Return Nothing

            Finally
                nodelist = Nothing
                parentnode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

#End Region

#End Region


#End Region

    End Class
End Namespace

#End Region
