' Builds the XML message body for one part of a device network setting at a time. Each method
' takes a CDeviceNetworkSetting and a body namespace and first clears fields that must not be
' sent: on a Copy of the setting in MailSend, RawPort, Smime and Snmp, and on target itself in
' MailReceive. It then serializes one sub-object through CXmlSerializeUtility.GetSerializedXml.
' The list-bearing parts (Ldap, Lpr, MailReceive, MailReceiveSmtp, RawPort, Snmp) reload that XML
' into an XmlDocument, put an ArraySize element holding the element count before each list, and
' return only the inner XML of the root element. The other parts return the serialized string
' unchanged. The methods share no state and can be called in any order. A failure inside each
' method's main Try returns Nothing, while a failure in the ArraySize step is swallowed.
Imports DRADEVIO.bt.psa.v4.Constants
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV64

Namespace Utility
    Partial Public Class CMessageUtility

#Region "機器ネットワーク設定取得詳細（Ldap）のXML文字列を取得する"
        '2011/06/14 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（Ldap）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（Ldap）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            '--------------
            ' 変数
            '--------------
            Dim xmlRtn As String
            Dim nsMgr As System.Xml.XmlNamespaceManager
            Dim nList As System.Xml.XmlNodeList

            ' 変数XML文書
            Dim xdDoc As New System.Xml.XmlDocument

            ' 追加ノード
            Dim xeAdd As System.Xml.XmlElement
            ' 追加ノードの親ノード
            Dim xnParent As System.Xml.XmlNode

            ' The outer Try turns a failure in serialization, LoadXml or the final Replace into a
            ' Nothing return, so callers must treat Nothing as "no body could be built".
            Try
                '------------------------
                ' XML作成
                '------------------------
                xmlRtn = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(DataObjectV613.Device.AdminSetting.Network.CLdap), MessageNamespace)

                ' Parsing the string lets the code count and edit the repeated elements as nodes.
                ' If GetSerializedXml gave Nothing or malformed text, LoadXml throws and the outer
                ' handler returns Nothing.
                xdDoc.LoadXml(xmlRtn)
                nsMgr = New System.Xml.XmlNamespaceManager(xdDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '-------------------------------------------
                ' サーバーリスト、認証リストの配列数設定
                '-------------------------------------------
                Try
                    ' サーバー配列数
                    nList = xdDoc.SelectNodes("//Server")
                    ' A count is added only when at least one Server exists. With zero servers no
                    ' ArraySize element is written at all, rather than one holding 0.
                    If nList.Count > 0 Then
                        ' "//Server" searches the whole document, so the count covers every Server
                        ' element, while the new node goes under the parent of the first one. For
                        ' example, three servers give <ArraySize>3</ArraySize> in that parent.
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        ' Inserting before FirstChild places ArraySize ahead of the list items, so
                        ' the count comes before the elements it describes.
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' InnerXml drops the Ldap wrapper and keeps its children together with the
                    ' added ArraySize. If any step of this inner Try throws, the exception is
                    ' swallowed and xmlRtn keeps the full serialized XML, root included. The
                    ' Replace below runs on either form and puts a fixed <ArraySize>1</ArraySize>
                    ' after every exact <AuthenticationUserList> opening tag, whatever the list
                    ' holds.
                    xmlRtn = xdDoc.SelectSingleNode("//Ldap").InnerXml

                Catch ex As Exception

                End Try

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                '$DATASEED<認証ユーザリスト><AuthenticationUserList>
                ' 配列数を付加しないと正しく読込まれない
                xmlRtn = xmlRtn.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")
                '$DATASEED<認証ユーザリスト><AuthenticationUserList>
                Return xmlRtn

            Catch ex As Exception
                ' The exception is not rethrown or passed on, so the caller gets no cause for the
                ' failure.
                Return Nothing

            Finally
                ' Finally runs after the Return value has been taken, so clearing these locals
                ' only drops references and never changes the returned string.
                nList = Nothing
                xnParent = Nothing
                xdDoc = Nothing
            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（Lpr）のXML文字列を取得する"
        '2011/06/14 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（Lpr）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（Lpr）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            '--------------
            ' 変数
            '--------------
            Dim xmlRtn As String
            Dim nsMgr As System.Xml.XmlNamespaceManager
            Dim nList As System.Xml.XmlNodeList

            ' 変数XML文書
            Dim xdDoc As New System.Xml.XmlDocument

            ' 追加ノード
            Dim xeAdd As System.Xml.XmlElement
            ' 追加ノードの親ノード
            Dim xnParent As System.Xml.XmlNode

            ' Follows the same flow as Ldap but counts Queue elements and has no string
            ' replacement afterwards. The result is either the trimmed inner XML or, if the inner
            ' Try failed, the full serialized Lpr XML.
            Try
                '------------------------
                ' XML作成
                '------------------------
                xmlRtn = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(DataObjectV613.Device.AdminSetting.Network.CLpr), MessageNamespace)

                xdDoc.LoadXml(xmlRtn)
                nsMgr = New System.Xml.XmlNamespaceManager(xdDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '-------------------------------------------
                ' キューリストの配列数設定
                '-------------------------------------------
                Try
                    ' キュー配列数
                    nList = xdDoc.SelectNodes("//Queue")
                    ' For example, two Queue elements anywhere in the document produce
                    ' <ArraySize>2</ArraySize> as the first child of the first Queue's parent. No
                    ' Queue elements produce no ArraySize.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' If this throws, the swallowed exception leaves xmlRtn as the untrimmed
                    ' serialized string, and that string is returned.
                    xmlRtn = xdDoc.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception

                End Try


                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                ' Only failures in serialization or parsing reach this handler, because the
                ' ArraySize step has its own empty handler.
                Return Nothing

            Finally
                nList = Nothing
                xnParent = Nothing
                xdDoc = Nothing
            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（MailReceive）のXML文字列を取得する"
        '2011/07/11 直送メール機能の追加
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（MailReceive）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（MailReceive）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                             ByVal MessageNamespace As String) As String

            '--------------
            ' 変数
            '--------------
            Dim xmlRtn As String
            Dim nsMgr As System.Xml.XmlNamespaceManager
            Dim nList As System.Xml.XmlNodeList

            ' 変数XML文書
            Dim xdDoc As New System.Xml.XmlDocument

            ' 追加ノード
            Dim xeAdd As System.Xml.XmlElement
            ' 追加ノードの親ノード
            Dim xnParent As System.Xml.XmlNode

            ' The whole method, including the blanking step, sits inside this Try. A missing
            ' MailReceive, MailReceivePrint or CompulsionBox therefore ends in a Nothing return
            ' instead of an exception.
            Try
                '----------------------------------------------------------------------
                ' 強制ボックスが無効の場合はボックス番号を送信しない
                '----------------------------------------------------------------------
                If Not target.MailReceive.MailReceivePrint.CompulsionBox.IsEnable() Then
                    ' No copy is made in this method, so the clearing is done through target
                    ' itself. The caller's BoxDesignationNumber stays Nothing afterwards whenever
                    ' CompulsionBox is disabled, even if serialization later fails.
                    target.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber() = Nothing
                End If

                '------------------------
                ' XML作成
                '------------------------
                xmlRtn = CXmlSerializeUtility.GetSerializedXml(target.MailReceive, GetType(DataObjectV613.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                ' The XML is parsed so that the PermissionAddress entries can be counted.
                xdDoc.LoadXml(xmlRtn)
                nsMgr = New System.Xml.XmlNamespaceManager(xdDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '-------------------------------------------
                ' 許可アドレスの配列数設定
                '-------------------------------------------
                Try
                    ' 許可アドレス配列数
                    nList = xdDoc.SelectNodes("//PermissionAddress")
                    ' For example, four PermissionAddress elements yield <ArraySize>4</ArraySize>
                    ' at the start of the first one's parent. An empty list adds nothing.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' The result is trimmed to the children of the MailReceive root. A throw here
                    ' leaves the full serialized string as the return value.
                    xmlRtn = xdDoc.SelectSingleNode("//MailReceive").InnerXml
                Catch ex As Exception

                End Try

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                ' This method has no Finally block, so its locals are simply released when the
                ' method returns.
                Return Nothing

            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（MailReceiveSmtp）のXML文字列を取得する"
        '2011/07/11 直送メール機能の追加
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（MailReceiveSmtp）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（MailReceiveSmtp）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                                 ByVal MessageNamespace As String) As String

            '--------------
            ' 変数
            '--------------
            Dim xmlRtn As String
            Dim nsMgr As System.Xml.XmlNamespaceManager
            Dim nList As System.Xml.XmlNodeList

            ' 変数XML文書
            Dim xdDoc As New System.Xml.XmlDocument

            ' 追加ノード
            Dim xeAdd As System.Xml.XmlElement
            ' 追加ノードの親ノード
            Dim xnParent As System.Xml.XmlNode

            Try
                '------------------------
                ' XML作成
                '------------------------
                xmlRtn = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DataObjectV613.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)

                xdDoc.LoadXml(xmlRtn)
                nsMgr = New System.Xml.XmlNamespaceManager(xdDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '-------------------------------------------
                ' 許可ドメインの配列数設定
                '-------------------------------------------
                Try
                    ' SMTP認証設定
                    nList = xdDoc.SelectNodes("//SmtpAuthSetting")
                    ' SmtpAuthSetting elements are counted like the other lists, and their
                    ' ArraySize goes under the parent of the first SmtpAuthSetting.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' 接続許可ドメイン配列数
                    nList = xdDoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    ' The AdmissionDomain/ prefix limits this count to DomainInfo entries of the
                    ' admission list, so admitted and rejected domains are never counted together.
                    ' For example, two admitted and one rejected domain give ArraySize 2 under
                    ' AdmissionDomain and ArraySize 1 under RejectionDomain.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' 接続拒否ドメイン配列数
                    nList = xdDoc.SelectNodes("//RejectionDomain/DomainInfo")
                    ' Each block runs on its own, and the ArraySize nodes added earlier match none
                    ' of these queries, so the order of the three blocks does not change any
                    ' count. An empty rejection list adds nothing while the other counts stay.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' The result is trimmed to the MailReceiveSmtp children. On any throw in this
                    ' inner Try, the untrimmed serialized XML is returned instead.
                    xmlRtn = xdDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception

                End Try

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                Return Nothing

            Finally
                ' These assignments only release local references after the return value is fixed.
                nList = Nothing
                xnParent = Nothing
                xdDoc = Nothing
            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（MailSend）のXML文字列を取得する"
        '2011/06/14 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        '2011/07/11 直送メール機能の追加
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（MailSend）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（MailSend）詳細の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                          ByVal MessageNamespace As String) As String

            '----------------
            ' オブジェクトコピー
            '----------------
            Dim tw As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = target.Copy

            '-----------------------------------------------------
            ' SMTPサーバー負荷軽減送信
            ' サーバー分割送信後に送信する以外で分割が無効の時は「分割容量」を使用しない
            '-----------------------------------------------------
            ' V6.1.3 has no load-reduction mode, so the division size is dropped whenever division
            ' is disabled.
            If (Not tw.MailSend.BinaryDivision.IsEnable) Then
                ' The change is made on the copy tw rather than on target's own fields. When
                ' division is disabled, the copy carries no division size whatever value target
                ' holds.
                tw.MailSend.BinaryDivision.DivisionSize() = Nothing
            End If

            '---------------------------
            ' メール送信サイズの上限
            '---------------------------
            If (Not tw.MailSend.ServerLimit.IsEnable) Then
                ' The server send-size limit follows the same rule: a disabled limit leaves
                ' LimitSize at Nothing on the copy, while an enabled limit keeps its value.
                tw.MailSend.ServerLimit.LimitSize() = Nothing
            End If
            '----------------------------------------------------
            ' 配信確認要求は送信しない
            '----------------------------------------------------
            tw.MailSend.Mdn = Nothing

            ' Only serialization sits inside this Try. Copy and the clearing steps above run
            ' outside it, so an exception there reaches the caller instead of becoming a Nothing
            ' return.
            Try
                '------------------------
                ' XML作成
                '------------------------
                Dim xmlRtn As String = CXmlSerializeUtility.GetSerializedXml(tw.MailSend, GetType(DataObjectV613.Device.AdminSetting.Network.CMailSend), MessageNamespace)

                'Partsに完全なメッセージ本文を返す
                Return xmlRtn

            Catch ex As Exception
                ' A serialization failure returns Nothing.
                Return Nothing

            Finally
                ' Dropping the copy here does not affect the already computed return value.
                tw = Nothing
            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（NetworkFax）のXML文字列を取得する"
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（NetworkFax）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（網内FAX転送）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                            ByVal MessageNamespace As String) As String

            ' NetworkFax is serialized as it stands, with no ArraySize step. The full XML is
            ' returned, root element included, not just its inner XML.
            Try
                '------------------------
                ' XML作成
                '------------------------
                Dim xmlRtn As String = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(DataObjectV613.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)
                'Partsに完全なメッセージ本文を返す
                Return xmlRtn

            Catch ex As Exception
                ' Any serialization failure gives Nothing.
                Return Nothing

            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（Ntp）のXML文字列を取得する"
        '2011/06/14 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（Ntp）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（Ntp）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            ' Ntp has no list handling, so the serialized string is returned with its root
            ' element.
            Try
                '------------------------
                ' XML作成
                '------------------------
                Dim xmlRtn As String = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DataObjectV613.Device.AdminSetting.Network.CNtp), MessageNamespace)

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（OpenApi）のXML文字列を取得する"
        '2011/06/16 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（OpenApi）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（OpenApi）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            ' The OpenApiSetting property is serialized with the COpenAPISetting type, and the
            ' result keeps its root element.
            Try
                '------------------------
                ' XML作成
                '------------------------
                Dim xmlRtn As String = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(DataObjectV613.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（RawPort）のXML文字列を取得する"
        '2011/06/14 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（RawPort）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（RawPort）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                         ByVal MessageNamespace As String) As String

            '------------------
            'コピーオブジェクトの作成
            '-------------------
            Dim xmlRtn As String
            Dim nsMgr As System.Xml.XmlNamespaceManager
            Dim nList As System.Xml.XmlNodeList

            ' 変数XML文書
            Dim xdDoc As New System.Xml.XmlDocument
            Dim tw As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting
            ' The copy is taken outside the Try, so a failure in Copy reaches the caller. All
            ' edits below go to tw.
            tw = target.Copy

            ' 追加ノード
            Dim xeAdd As System.Xml.XmlElement
            ' 追加ノードの親ノード
            Dim xnParent As System.Xml.XmlNode

            Try
                '機器ネットワーク設定取得詳細の場合、PrintSettingは取得しない
                For i As Integer = 0 To tw.RawPort.PortSettingList.Count - 1
                    ' PrintSetting is cleared on every port of the copy. With an empty
                    ' PortSettingList the upper bound is -1 and the loop body never runs.
                    tw.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                '------------------------
                ' XML作成
                '------------------------
                xmlRtn = CXmlSerializeUtility.GetSerializedXml(tw.RawPort, GetType(DataObjectV613.Device.AdminSetting.Network.CRawPort), MessageNamespace)
                ' The XML is parsed so that the PortInfoList elements can be counted before they
                ' are renamed.
                xdDoc.LoadXml(xmlRtn)
                nsMgr = New System.Xml.XmlNamespaceManager(xdDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '-------------------------------------------
                ' ポート情報リストの配列数設定
                '-------------------------------------------
                Try
                    'RawPort配列数
                    nList = xdDoc.SelectNodes("//PortInfoList")
                    ' The count must be taken here, because the XPath looks for the name
                    ' PortInfoList, which the Replace below removes. For example, two entries give
                    ' <ArraySize>2</ArraySize> at the start of their parent.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' InnerXml drops the RawPort root, and a throw leaves the full XML in xmlRtn.
                    ' The Replace then runs on either form and renames every occurrence of the
                    ' text PortInfoList, both opening and closing tags, so each entry becomes
                    ' <PortInfo>…</PortInfo>. The ArraySize element is untouched because its name
                    ' does not contain that text.
                    xmlRtn = xdDoc.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception
                End Try

                '-----------------------------------------------------
                ' PortInfoListの要素をPortInfoに変更
                '-----------------------------------------------------
                xmlRtn = xmlRtn.Replace("PortInfoList", "PortInfo")

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                ' Failures inside the main Try, including in the loop and the Replace, return
                ' Nothing.
                Return Nothing

            Finally
                ' These assignments release references only; the returned string is already fixed.
                nList = Nothing
                xnParent = Nothing
                xdDoc = Nothing
                tw = Nothing
            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（Slp）のXML文字列を取得する"
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（Slp）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（Slp）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            ' Slp is serialized without changes or list handling.
            Try
                '------------------------
                ' XML作成
                '------------------------
                Dim xmlRtn As String = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DataObjectV613.Device.AdminSetting.Network.CSlp), MessageNamespace)

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（Smime）のXML文字列を取得する"
        '2011/06/14 #238_LDAPサーバー設定「Authentication Users List」の順序不整合
        ''' <summary>
        ''' 機器ネットワーク設定取得詳細（Smime）のXML文字列を取得する
        ''' </summary>
        ''' <param name="target">機器ネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージボディ用ネームスペース</param>
        ''' <returns>機器ネットワーク設定取得詳細（Smime）の設定を表すシリアライズされたXML</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                       ByVal MessageNamespace As String, _
                                                                       ByVal IsPkiMode As Boolean) As String

            Try

                '----------------------------------------------------------------------------------
                'base objectは「CommonNameを除く：高」
                'PKIモードの場合に出力される（それ以外の時はNothing）となってます
                '----------------------------------------------------------------------------------
                Dim tmpTargetCopy As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' CN is cleared on the copy from Copy, so the serialized Smime is always built
                ' from a VerificationStrength whose CN is Nothing, whatever target holds.
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                '------------------------
                ' XML作成
                '------------------------
                Dim xmlRtn As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DataObjectV613.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region "機器ネットワーク設定取得詳細（Snmp）のXML文字列を取得する"
        'Requires:
        '   target              : 機器ネットワーク設定
        '   MessageNamespace    : メッセージボディ用ネームスペース
        '   IsSecurityHigh      : セキュリティレベルが高い場合 True
        'Effects:
        '   Returns the serialized XML for the AdminSetting.Network Snmp message body.
        Public Overloads Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String, _
                                                                      ByVal IsSecurityHigh As Boolean) As String

            '------------------
            'コピーオブジェクトの作成
            '-------------------
            Dim xmlRtn As String
            Dim nsMgr As System.Xml.XmlNamespaceManager
            Dim nList As System.Xml.XmlNodeList

            ' 変数XML文書
            Dim xdDoc As New System.Xml.XmlDocument
            Dim tw As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting
            ' The copy is taken outside the Try, so a failure in Copy reaches the caller. All the
            ' clearing below acts on tw.
            tw = target.Copy()

            ' 追加ノード
            Dim xeAdd As System.Xml.XmlElement
            ' 追加ノードの親ノード
            Dim xnParent As System.Xml.XmlNode

            Try
                ' レベル高：v1/v2有効の場合は送信しない
                If IsSecurityHigh Then
                    ' EnableSnmpV1V2 is cleared only at high security. Otherwise its value is
                    ' serialized as it stands.
                    tw.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' Each user entry is handled on its own. An empty UserList gives an upper bound of
                ' -1, so nothing runs.
                For i As Integer = 0 To tw.Snmp.UserList.Count - 1
                    With tw.Snmp.UserList(i)
                        'v3User認証情報（認証パスワード）制御が"無効"の場合は「認証パスワード」を送信しない
                        If Not .IsEnableAuthPassword Then
                            ' The With block works on the copy's user entry, so AuthPassword is
                            ' removed only when its control flag is off.
                            .AuthPassword = Nothing
                        End If


                        'v3User暗号化情報（プライバシーパスワード）制御が"無効"の場合は
                        '「プライバシーパスワード」を送信しない
                        If Not .IsEnablePrivacyPassword Then
                            ' This check is independent of the authentication one. For example, a
                            ' user with the auth password enabled and the privacy password
                            ' disabled keeps AuthPassword and loses PrivacyPassword.
                            .PrivacyPassword = Nothing
                        End If

                    End With
                Next

                '------------------------
                ' XML作成
                '------------------------
                xmlRtn = CXmlSerializeUtility.GetSerializedXml(tw.Snmp, GetType(DataObjectV613.Device.AdminSetting.Network.CSnmp), MessageNamespace)

                ' The XML is parsed so that the Community and User elements can be counted.
                xdDoc.LoadXml(xmlRtn)
                nsMgr = New System.Xml.XmlNamespaceManager(xdDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '-------------------------------------------
                ' コミュニティリスト、ユーザーリストの配列数設定
                '-------------------------------------------
                Try
                    'Snmp配列数
                    nList = xdDoc.SelectNodes("//Community")
                    ' Every Community element in the document is counted, and the total is placed
                    ' at the start of the first one's parent.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If
                    'User配列数
                    nList = xdDoc.SelectNodes("//User")
                    ' The User count is inserted after the Community count. If both lists shared a
                    ' parent, the later insert before FirstChild would put the User ArraySize
                    ' first: two communities and three users would give ArraySize 3, then
                    ' ArraySize 2.
                    If nList.Count > 0 Then
                        xnParent = nList(0).ParentNode
                        xeAdd = xdDoc.CreateElement("ArraySize")
                        xeAdd.InnerText = nList.Count.ToString
                        xnParent.InsertBefore(xeAdd, xnParent.FirstChild)
                    End If

                    ' The result is trimmed to the children of the Snmp root. A throw anywhere in
                    ' this inner Try returns the untrimmed serialized XML instead.
                    xmlRtn = xdDoc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception

                End Try

                '-------------------------------------
                'Partsに完全なメッセージ本文を返す
                '--------------------------------------
                Return xmlRtn

            Catch ex As Exception
                ' A failure in the clearing loop, serialization or parsing returns Nothing.
                Return Nothing

            Finally
                ' These locals are cleared after the return value is fixed, so the result is
                ' unaffected.
                nList = Nothing
                xnParent = Nothing
                xdDoc = Nothing
            End Try

        End Function
#End Region

    End Class
End Namespace
