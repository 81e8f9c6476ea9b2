' Turns individual sections of a device network setting object into XML text strings, one function
' per section. Each function serializes one member of the target through
' CXmlSerializeUtility.GetSerializedXml, using the given message namespace. Some functions first
' take target.Copy() and set selected fields to Nothing. Others reload the XML into an
' XmlDocument, add an ArraySize element ahead of each repeated list, and then keep only the inner
' XML of the section's root element. The functions share no state, need no call order, and return
' Nothing when serialization or parsing throws inside their outer Try.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Parameter
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports System.Xml
Imports ICSharpCode.SharpZipLib

Namespace Utility
Partial Public Class CMessageUtility

#Region "Set_XXX_Element 系(v5.0追加仕様)"
#Region "SetDeviceNetworkSetting系"
#Region "SetDeviceNetworkSetting_MailReceiveSmtp"
    ''' <summary>
    ''' 装置設定情報(OutXML)SMTP受信 から 装置設定情報(InXML)SMTP受信に変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' OutXML->InXMLの変換はAll or Nothigとする
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                          , ByVal MessageNamespace As String) As String
        ' serialized first holds the whole serialized element; it is replaced by the root's inner
        ' XML only if the array step gets that far, so a failure there returns the untouched full
        ' text.
        Dim serialized As String
        Dim xdoc As New XmlDocument
        Dim elemArraySize As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodelst As XmlNodeList
        Dim parentNode As XmlNode

        Try
            '名前空間を元にXmlNamespaceManagerを生成する
            serialized = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)
            xdoc.LoadXml(serialized)

            namespaceManager = New XmlNamespaceManager(xdoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            'Array
            Try
                ' For each list, every match in the document is counted, and an ArraySize element
                ' with that count is placed as the first child of the parent of the first match.
                ' For example, three SmtpAuthSetting elements under one parent produce
                ' <ArraySize>3</ArraySize> ahead of them.
                nodelst = xdoc.SelectNodes("//SmtpAuthSetting")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    ' CreateElement with only a name gives ArraySize no namespace URI, whatever
                    ' namespace the surrounding elements carry.
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    ' InsertBefore with FirstChild puts the count ahead of all siblings. The
                    ' parent always has at least one child here, because the first match is one of
                    ' them.
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                ' The path narrows DomainInfo by its parent, so admission and rejection domains
                ' are counted separately. For example, two admission entries and one rejection
                ' entry give ArraySize 2 and ArraySize 1 under their own parents.
                nodelst = xdoc.SelectNodes("//AdmissionDomain/DomainInfo")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                nodelst = xdoc.SelectNodes("//RejectionDomain/DomainInfo")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                ' Keeps only the children of MailReceiveSmtp and drops the root tag. If no such
                ' element is found, SelectSingleNode gives Nothing, InnerXml throws, and the inner
                ' Catch leaves serialized as the original full text without any ArraySize
                ' elements, because those were added to xdoc and not to the string.
                serialized = xdoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

            Catch ex As Exception
                'Arrayは有無の判断付かない、無い時があるという程度で 失敗時にはとりあえず放置しておく
            End Try

            ' The result is either the inner XML with ArraySize elements, or the full
            ' serialization from the first call if the array step failed partway.
            Return serialized

        Catch ex As Exception
            ' Callers must treat Nothing as a failed conversion; no exception from this block
            ' leaves the function.
            Return Nothing
        Finally
            ' The Finally block only clears locals and runs after the return value is fixed, so it
            ' does not change the result.
            nodelst = Nothing
            parentNode = Nothing
            xdoc = Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_MailSend"
    ''' <summary>
    ''' 装置設定情報(OutXML)メール から 装置設定情報(InXML)メールに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)メール送信設定 から 装置設定情報(InXML)メール送信設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                          , ByVal MessageNamespace As String) As String
        Dim serialized As String

        Dim copyNetworkSetting_MailSend As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting
        ' The copy and the clearing below run outside the Try, so an exception here, for example
        ' from a Nothing target, propagates to the caller instead of returning Nothing.
        copyNetworkSetting_MailSend = target.Copy()
        ' A size is kept only while its feature is enabled. DivisionSize and LimitSize are cleared
        ' whenever IsEnable is False, and Mdn is cleared in every case.
        If copyNetworkSetting_MailSend.MailSend.BinaryDivision.IsEnable = False Then
            copyNetworkSetting_MailSend.MailSend.BinaryDivision.DivisionSize = Nothing
        End If
        If copyNetworkSetting_MailSend.MailSend.ServerLimit.IsEnable = False Then
            copyNetworkSetting_MailSend.MailSend.ServerLimit.LimitSize = Nothing
        End If
        copyNetworkSetting_MailSend.MailSend.Mdn = Nothing

        Try
            ' MailSend is returned as the full serialized element. It gets no ArraySize insertion
            ' and no root stripping, unlike MailReceiveSmtp.
            serialized = CXmlSerializeUtility.GetSerializedXml(copyNetworkSetting_MailSend.MailSend, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailSend), MessageNamespace)

            Return serialized

        Catch ex As Exception
            Return Nothing
        Finally
            copyNetworkSetting_MailSend = Nothing
        End Try
    End Function
#End Region
#Region "SetDeviceNetworkSetting_NetWare"
    ''' <summary>
    ''' 装置設定情報(OutXML)NetWare から 装置設定情報(InXML)NetWareに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)NetWare設定 から 装置設定情報(InXML)NetWare設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                         , ByVal MessageNamespace As String) As String
        Dim serialized As String
        Dim xdoc As New XmlDocument
        Dim elemArraySize As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodelst As XmlNodeList
        Dim parentNode As XmlNode
        Try
            ' Same flow as MailReceiveSmtp: serialize NetWare, parse, add list counts, then strip
            ' the root.
            serialized = CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetWare), MessageNamespace)
            xdoc.LoadXml(serialized)

            namespaceManager = New XmlNamespaceManager(xdoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            'Array
            Try
                ' PServer, Queue and NPrinter are each counted across the whole document. For
                ' example, two PServer elements get ArraySize 2 before the first one, in that
                ' element's parent.
                nodelst = xdoc.SelectNodes("//PServer")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                nodelst = xdoc.SelectNodes("//Queue")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                nodelst = xdoc.SelectNodes("//NPrinter")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                ' If the NetWare root cannot be found, the inner Catch keeps the full serialized
                ' text from the first call.
                serialized = xdoc.SelectSingleNode("//NetWare").InnerXml

            Catch ex As Exception
                'Arrayは有無の判断付かない、無い時があるという程度で 失敗時にはとりあえず放置しておく
            End Try

            Return serialized
        Catch ex As Exception
            Return Nothing
        Finally
            nodelst = Nothing
            parentNode = Nothing
            xdoc = Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_NetworkFax"
    ''' <summary>
    ''' 装置設定情報(OutXML)NetworkFaxから 装置設定情報(InXML)NetworkFaxに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)NetworkFax設定 から 装置設定情報(InXML)NetworkFax設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                            , ByVal MessageNamespace As String) As String
        Dim serialized As String
        Try
            ' NetworkFax has no lists to count, so the full serialized element is returned as is,
            ' or Nothing on failure.
            serialized = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_Ntp"
    ''' <summary>
    ''' 装置設定情報(OutXML)Ntpから 装置設定情報(InXML)Ntpに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)Ntp設定 から 装置設定情報(InXML)Ntp設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                     , ByVal MessageNamespace As String) As String
        Dim serialized As String
        Try
            ' Ntp is serialized directly with no copy or post-processing; the full element text is
            ' returned.
            serialized = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNtp), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_OpenApi"
    ''' <summary>
    ''' 装置設定情報(OutXML)OpenAPIから 装置設定情報(InXML)OpenAPIに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)OpenAPI設定 から 装置設定情報(InXML)OpenAPI設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                         , ByVal MessageNamespace As String) As String
        Dim serialized As String
        Try
            ' OpenApiSetting is serialized as COpenAPISetting; the full element is returned with
            ' no ArraySize insertion.
            serialized = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_RawPort"
    ''' <summary>
    ''' 装置設定情報(OutXML)RawPortから 装置設定情報(InXML)RawPortに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)RawPort設定 から 装置設定情報(InXML)RawPort設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                         , ByVal MessageNamespace As String) As String
        Dim serialized As String

        Dim xdoc As New XmlDocument
        Dim elemArraySize As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodelst As XmlNodeList
        Dim parentNode As XmlNode

        Dim copyNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting

        ' The copy is taken outside the Try, so a failing Copy propagates, while the loop and
        ' serialization that follow are guarded.
        copyNetworkSetting = target.Copy()


        Try
            ' Clears PrintSetting on every port entry of the copy before serializing. An empty
            ' list gives a 0 To -1 range, so the loop body never runs; a Nothing list throws
            ' inside the Try and yields Nothing.
            For i As Integer = 0 To copyNetworkSetting.RawPort.PortSettingList.Count - 1
                copyNetworkSetting.RawPort.PortSettingList(i).PrintSetting = Nothing
            Next
            serialized = CXmlSerializeUtility.GetSerializedXml(copyNetworkSetting.RawPort, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CRawPort), MessageNamespace)
            xdoc.LoadXml(serialized)

            namespaceManager = New XmlNamespaceManager(xdoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            'Array
            Try
                ' PortInfoList entries are counted like other lists. For example, four entries
                ' produce <ArraySize>4</ArraySize> before the first one.
                nodelst = xdoc.SelectNodes("//PortInfoList")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If
                ' Strips the RawPort root. A failure here is swallowed, and the full serialized
                ' text goes on to the rename step.
                serialized = xdoc.SelectSingleNode("//RawPort").InnerXml
            Catch ex As Exception

            End Try

            'パラメータはPortInfoListではなくPortInfoだが 同一クラスなのでタグのみ置き換えて扱っていることに注意
            serialized = serialized.Replace("PortInfoList", "PortInfo")
            ' The rename is a plain substring replace over the whole text, so opening and closing
            ' tags change together, for example <PortInfoList>…</PortInfoList> to
            ' <PortInfo>…</PortInfo>. Any value text containing that substring changes too.
            Return serialized
        Catch ex As Exception
            Return Nothing
        Finally
            nodelst = Nothing
            parentNode = Nothing
            xdoc = Nothing
            copyNetworkSetting = Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_Slp"
    ''' <summary>
    ''' 装置設定情報(OutXML)Slpから 装置設定情報(InXML)Slpに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)Slp設定 から 装置設定情報(InXML)Slp設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                     , ByVal MessageNamespace As String) As String
        Dim serialized As String
        Try
            ' Slp is serialized directly and returned whole, or Nothing on failure.
            serialized = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSlp), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_SMime"
    ''' <summary>
    ''' 装置設定情報(OutXML)SMimeから 装置設定情報(InXML)SMimeに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="IsPkiMode">機器がPKIモードであればTrue、そうでない時False</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)SMime設定 から 装置設定情報(InXML)SMime設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                       , ByVal MessageNamespace As String _
                                                       , ByVal IsPkiMode As Boolean) As String
        Dim serialized As String
        Try
            '受信時にCN項目が無くても機器が問題なくとも対応策が無いため、S/MIME受信時のCN検証の有無がないにも関わらずCNがある場合にはCNを無視するようにする
            Dim tmpTargetCopy As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            ' Here the copy is made inside the Try, so a failing Copy returns Nothing rather than
            ' throwing. CN is cleared on the copy in every call before VerificationStrength is
            ' serialized.
            tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

            ' Only the Smime member of the copy is serialized, as CSmimeSetting, and the full
            ' element text is returned.
            serialized = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetDeviceNetworkSetting_Snmp"
    ''' <summary>
    ''' 装置設定情報(OutXML)Snmpから 装置設定情報(InXML)Snmpに変換
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="IsSecurityHigh">機器がSECURE"HIGH"であればTrue、そうでない時False</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 装置設定情報(OutXML)Snmp設定 から 装置設定情報(InXML)Snmp設定に変換
    ''' </remarks>
    Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                                                      , ByVal MessageNamespace As String _
                                                      , ByVal IsSecurityHigh As Boolean) As String
        Dim serialized As String

        Dim xdoc As New XmlDocument
        Dim elemArraySize As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodelst As XmlNodeList
        Dim parentNode As XmlNode

        'SnmpにPasswordの削除がSecurityAdimから戻されてくる時があるため 適宜かき混ぜる作業が必要
        Dim copyNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting
        ' The copy is taken outside the Try, so an exception from Copy reaches the caller. The
        ' changes below apply to the copy, which is what gets serialized.
        copyNetworkSetting = target.Copy()

        Try
            ' EnableSnmpV1V2 is cleared only when IsSecurityHigh is True; otherwise it is
            ' serialized as it stands.
            If (IsSecurityHigh = True) Then
                '機器のSecurityLevelがHighなのにSecurityAdmin側ではOFFにしてしまっていた場合 復元の仕様ではEnableSnmpV1V2がNothing
                copyNetworkSetting.Snmp.EnableSnmpV1V2 = Nothing
            End If

            ' Each user's passwords are cleared according to their own flags. For example, a user
            ' with IsEnableAuthPassword True and IsEnablePrivacyPassword False keeps AuthPassword
            ' and loses PrivacyPassword. An empty UserList skips the loop.
            For Index As Integer = 0 To copyNetworkSetting.Snmp.UserList.Count - 1
                If Not (copyNetworkSetting.Snmp.UserList(Index).IsEnableAuthPassword) Then
                    copyNetworkSetting.Snmp.UserList(Index).AuthPassword = Nothing
                End If
                If Not (copyNetworkSetting.Snmp.UserList(Index).IsEnablePrivacyPassword) Then
                    copyNetworkSetting.Snmp.UserList(Index).PrivacyPassword = Nothing
                End If
            Next Index

            serialized = CXmlSerializeUtility.GetSerializedXml(copyNetworkSetting.Snmp, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSnmp), MessageNamespace)
            xdoc.LoadXml(serialized)

            namespaceManager = New XmlNamespaceManager(xdoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            'Array
            Try
                ' Community and User elements are counted document-wide, and each count goes to
                ' the parent of that list's first match. For example, two Community elements and
                ' three User elements give ArraySize 2 and ArraySize 3.
                nodelst = xdoc.SelectNodes("//Community")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                nodelst = xdoc.SelectNodes("//User")
                If (nodelst.Count > 0) Then
                    parentNode = nodelst(0).ParentNode
                    elemArraySize = xdoc.CreateElement("ArraySize")
                    elemArraySize.InnerText = nodelst.Count.ToString
                    parentNode.InsertBefore(elemArraySize, parentNode.FirstChild)
                End If

                ' Keeps only the children of the Snmp root. If that fails, the swallowed exception
                ' leaves the full serialization as the result.
                serialized = xdoc.SelectSingleNode("//Snmp").InnerXml
            Catch ex As Exception
                '失敗時にも何もしない
            End Try

            ' The returned text reflects the cleared passwords and, when IsSecurityHigh is True,
            ' the cleared EnableSnmpV1V2.
            Return serialized
        Catch ex As Exception
            Return Nothing
        Finally
            nodelst = Nothing
            parentNode = Nothing
            xdoc = Nothing
        End Try
    End Function
#End Region
#End Region

#Region "SetDeviceNetwork系"

#End Region
#End Region

End Class
End Namespace
