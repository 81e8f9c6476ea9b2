' Converts sections of a device network setting into XML strings, one shared function per section,
' each taking the whole setting plus the message namespace. Every function serializes its section
' through CXmlSerializeUtility.GetSerializedXml. Some first clear fields on the result of
' target.Copy, so that disabled or withheld values reach the serializer as Nothing. The sections
' that hold lists are then loaded into an XmlDocument, given an ArraySize element holding the item
' count, and returned as the root's inner XML without the wrapping element. The other sections
' return the serializer output as it is, and a failure inside a Try yields Nothing rather than an
' exception.
Option Strict Off
Option Explicit On

Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Counts every Queue element in the serialized Lpr section and records that count in a new
        ''' element. For example, two queues give &lt;ArraySize&gt;2&lt;/ArraySize&gt; as the first
        ''' child of the first Queue's parent.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument
            Dim xnl As XmlNodeList
            Dim parentNode As XmlNode
            Try
                ' A null target makes target.Lpr throw inside the Try, so the outer Catch returns
                ' Nothing.
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(DataObjectV74.Device.AdminSetting.Network.CLpr), MessageNamespace)

                doc.LoadXml(Xml)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' The search covers the whole document, so queues under different parents are
                    ' all counted, while the ArraySize goes only under the first one's parent.
                    xnl = doc.SelectNodes("//Queue")

                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        Dim elementX As XmlElement = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        ' Inserting before the parent's FirstChild puts ArraySize ahead of every
                        ' existing child of that parent.
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If
                    ' InnerXml drops the Lpr root tags, so
                    ' <Lpr><ArraySize>1</ArraySize><Queue>…</Queue></Lpr> becomes
                    ' <ArraySize>1</ArraySize><Queue>…</Queue>.
                    Xml = doc.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception

                End Try

                ' If any step in the inner Try throws, including when no Lpr element is found, Xml
                ' still holds the full serialized text and that is returned.
                Return Xml

            Catch ex As Exception
                Return Nothing
            Finally
                xnl = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try

        End Function

        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument
            Try
                ' CBool converts IsEnable, and a value it cannot convert throws, so the outer
                ' Catch returns Nothing.
                Dim tmpTargetCopy As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                If CBool(tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable) = False Then
                    ' The designation number is cleared only when the compulsion box is disabled,
                    ' so an enabled box keeps its number in the output.
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If

                ' It is the copy's MailReceive that is serialized, so the cleared box number is
                ' what the output reflects.
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(DataObjectV74.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                doc.LoadXml(Xml)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' PermissionAddress entries are counted across the whole document, and the
                    ' count lands under the first entry's parent, as in the Lpr function.
                    Dim xnl As XmlNodeList = doc.SelectNodes("//PermissionAddress")

                    If (xnl.Count > 0) Then
                        Dim parentNode As XmlNode = xnl.Item(0).ParentNode

                        Dim elementX As XmlElement = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If
                    ' Returns only the children of MailReceive. If that element is not found, the
                    ' inner Catch leaves Xml as the complete serialized text.
                    Xml = doc.SelectSingleNode("//MailReceive").InnerXml
                Catch ex As Exception

                End Try

                Return Xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Adds up to three ArraySize elements, one each for SMTP auth settings, admitted domains
        ''' and rejected domains, each under its own list's parent.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument
            Dim xnl As XmlNodeList
            Dim parentNode As XmlNode
            Try
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DataObjectV74.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)

                doc.LoadXml(Xml)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' All three counting steps share one inner Try, so a failure in one skips the
                    ' remaining steps and the unwrapping below.
                    xnl = doc.SelectNodes("//SmtpAuthSetting")

                    Dim elementX As XmlElement
                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        elementX = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If

                    ' The path limits the count to DomainInfo directly under AdmissionDomain. For
                    ' example, three admitted domains and one rejected domain give ArraySize 3
                    ' under AdmissionDomain and ArraySize 1 under RejectionDomain, not 4.
                    xnl = doc.SelectNodes("//AdmissionDomain/DomainInfo")
                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        elementX = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If

                    xnl = doc.SelectNodes("//RejectionDomain/DomainInfo")
                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        elementX = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If
                    ' Unwraps the MailReceiveSmtp root. If it is missing, the text with whatever
                    ' ArraySize elements were added is discarded, and the original serialized
                    ' string is returned.
                    Xml = doc.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception

                End Try

                Return Xml

            Catch ex As Exception
                Return Nothing
            Finally
                xnl = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Copy and the field clearing run before the Try. An exception there, such as from a null
        ''' target or MailSend, reaches the caller instead of becoming Nothing.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim tgt As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            ' DivisionSize is cleared only when load reduction is not
            ' ServerSendAfterBinaryDivision and BinaryDivision is disabled. With
            ' ServerSendAfterBinaryDivision the size is kept even if BinaryDivision is off.
            If tgt.MailSend.SMTPServerLoadReductionSetting <> "ServerSendAfterBinaryDivision" Then
                If tgt.MailSend.BinaryDivision.IsEnable = False Then
                    tgt.MailSend.BinaryDivision.DivisionSize = Nothing
                End If

            End If

            ' LimitSize is kept only while ServerLimit is enabled.
            If tgt.MailSend.ServerLimit.IsEnable = False Then
                tgt.MailSend.ServerLimit.LimitSize = Nothing
            End If

            'ClientNo=14A8020による対策
            tgt.MailSend.Mdn = Nothing

            Try
                ' No XmlDocument pass follows, so the serializer output, root element included, is
                ' returned unchanged.
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(tgt.MailSend, GetType(DataObjectV74.Device.AdminSetting.Network.CMailSend), MessageNamespace)

                Return Xml

            Catch ex As Exception
                Return Nothing
            Finally
                tgt = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes NetworkFax directly from target with no field clearing. The root element is
        ''' kept, and a failure yields Nothing.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(DataObjectV74.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)

                Return Xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Same pattern as NetworkFax, for the Ntp section.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DataObjectV74.Device.AdminSetting.Network.CNtp), MessageNamespace)

                Return Xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Same pattern, for the OpenApiSetting section typed as COpenAPISetting.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(DataObjectV74.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)

                Return Xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Public Overloads Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument
            Dim xnl As XmlNodeList
            Dim parentNode As XmlNode
            Dim elementX As XmlElement
            ' The copy is taken before the Try, so a null target throws to the caller. Everything
            ' after it, including the PrintSetting loop, maps failures to Nothing.
            Dim copy As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting = target.Copy

            Try
                '各ポートのPrintSettingを削除
                For i As Integer = 0 To copy.RawPort.PortSettingList.Count - 1
                    ' An empty PortSettingList skips the loop, because Count - 1 is -1.
                    copy.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(copy.RawPort, GetType(DataObjectV74.Device.AdminSetting.Network.CRawPort), MessageNamespace)

                doc.LoadXml(Xml)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' PortInfoList elements are counted across the document, and the count goes
                    ' under the first one's parent.
                    xnl = doc.SelectNodes("//PortInfoList")

                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        elementX = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If
                    ' Unwraps the RawPort root. If that fails, the full serialized text flows on
                    ' to the rename below.
                    Xml = doc.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception

                End Try

                '仕様書へ記載されている名前
                Xml = Xml.Replace("PortInfoList", "PortInfo")

                ' The preceding rename runs on whatever Xml holds and replaces every substring
                ' occurrence, so both <PortInfoList> and </PortInfoList> become PortInfo tags.
                Return Xml

            Catch ex As Exception
                Return Nothing
            Finally
                xnl = Nothing
                parentNode = Nothing
                doc = Nothing
                copy = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Same direct-serialization pattern, for the Slp section.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DataObjectV74.Device.AdminSetting.Network.CSlp), MessageNamespace)

                Return Xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Public Overloads Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String

            Try
                ' CN is cleared on every call before serializing, on a copy of target.
                Dim tmpTargetCopy As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing
                ' Serializes the copy's Smime section and returns it with its root element. No
                ' ArraySize pass is made here.
                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DataObjectV74.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)

                Return Xml
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Public Overloads Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
            Dim doc As New XmlDocument
            Dim xnl As XmlNodeList
            Dim parentNode As XmlNode
            Dim elementX As XmlElement
            ' As in RawPort, the copy is made outside the Try, so a failing Copy reaches the
            ' caller.
            Dim copy As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            Try
                ' With IsSecurityHigh the SNMPv1/v2 switch is cleared on the copy. Otherwise it is
                ' passed through as set.
                If IsSecurityHigh Then
                    copy.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' Each user's password is cleared only when its matching enable flag is False. For
                ' example, auth enabled and privacy disabled keeps AuthPassword and clears
                ' PrivacyPassword.
                For i As Integer = 0 To copy.Snmp.UserList.Count - 1
                    Dim user As DataObjectV74.Device.AdminSetting.Network.Parameter.CSnmpUser = copy.Snmp.UserList(i)
                    If user.IsEnableAuthPassword = False Then
                        user.AuthPassword = Nothing
                    End If
                    If user.IsEnablePrivacyPassword = False Then
                        user.PrivacyPassword = Nothing
                    End If
                    ' This only drops the local reference. The list entry keeps the cleared
                    ' passwords.
                    user = Nothing
                Next

                Dim Xml As String = CXmlSerializeUtility.GetSerializedXml(copy.Snmp, GetType(DataObjectV74.Device.AdminSetting.Network.CSnmp), MessageNamespace)

                doc.LoadXml(Xml)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' Community entries get their own ArraySize under the first Community's
                    ' parent.
                    xnl = doc.SelectNodes("//Community")

                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        elementX = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If

                    ' //User matches User elements anywhere in the document, and all of them are
                    ' counted together under the first one's parent.
                    xnl = doc.SelectNodes("//User")
                    If (xnl.Count > 0) Then
                        parentNode = xnl.Item(0).ParentNode

                        elementX = doc.CreateElement("ArraySize")
                        elementX.InnerText = xnl.Count.ToString
                        parentNode.InsertBefore(elementX, parentNode.FirstChild)
                    End If
                    ' Unwraps the Snmp root. If any step above fails, the full serialized text is
                    ' returned instead.
                    Xml = doc.SelectSingleNode("//Snmp").InnerXml
                Catch ex As Exception

                End Try

                Return Xml

            Catch ex As Exception
                Return Nothing
            Finally
                xnl = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try

        End Function

    End Class

End Namespace
