' Converts device XML replies into data objects and builds one request fragment, covering panel
' pattern settings, card-authentication config, the Network/AndroidPanel settings and external
' certificates. Each parser loads the reply into its own XmlDocument with XmlResolver cleared, so
' no external resources are fetched while parsing. It then copies text nodes found by absolute
' XPath into the caller's object and usually reports failure as False rather than throwing.
' LoadXml always runs outside the Try blocks, so a reply that is not well-formed reaches the
' caller as an exception. SetExternalCertificateInfo calls SetExternalCertificate once per
' certificate element, and the methods use no shared fields, passing everything through
' parameters.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Text

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' for v4.xx
        ''' レスポンスメッセージ(Request="GetPanelPatternSetting")から、データオブジェクトの取得<BR/>
        ''' <PRE>
        '''  今の所、Request="GetPanelPatternSetting"の後方互換は考慮していない。
        ''' </PRE>
        ''' </summary>
        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="AuthCustomPatternSetting">対象の設定値</param>
        ''' <returns>成否</returns>
        ''' <remarks>Request="GetPanelPatternSetting"専用</remarks>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                          ByRef AuthCustomPatternSetting As DataObjectV55.Device.UserAuth.CAuthCustomPatternSetting) As Boolean
            ' Fills AuthCustomPatternSetting one field at a time. A value is overwritten only when
            ' its element has a text node, so an absent or empty element such as <Name/> keeps
            ' whatever the caller already stored. SelectData, CopyCustomPattern, ScanCustomPattern
            ' and their Custom1 to Custom3 members are dereferenced without checks and must
            ' already exist. If one is missing, the exception becomes False, and fields assigned
            ' before it stay assigned.
            Dim xmlDoc As XmlDocument
            Dim nodeHeader As XmlNode = Nothing
            Dim xmlNsMgr As XmlNamespaceManager
            Dim bRet As Boolean

            xmlDoc = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' Without a PatternSetting element anywhere in the reply, nothing is written and
                ' False is returned. Its presence alone is enough to reach True, even if none of
                ' the child paths below match.
                nodeHeader = xmlDoc.SelectSingleNode("//PatternSetting")
                If nodeHeader Is Nothing Then
                    bRet = False
                    Return bRet
                End If

                ' Every path starts with //, so PatternSetting may sit at any depth. When several
                ' elements match, SelectSingleNode takes the first in document order.
                If xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.Scan = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
                End If
                ' Custom1 to Custom3 under both CopyCustomPattern and ScanCustomPattern each carry
                ' an Enable and a Name, read the same way as the Select values.
                If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
                End If
                If xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
                End If

                bRet = True

            Catch ex As Exception
                nodeHeader = Nothing
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' for v4.xx<br/>
        ''' bconfigstring 設定<br/>
        ''' </summary>
        ''' <param name="bConfig">binary config</param>
        ''' <param name="target">対象の設定値</param>
        ''' <remarks></remarks>
        Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
            Dim sConfig As String

            ' A Nothing array returns before touching target, leaving both FelicaPrivate values
            ' unchanged. Otherwise the raw bytes are stored as Base64 text together with their
            ' count as a decimal string. For example, a 3-byte array gives BinarySize "3" and a
            ' 4-character LoadableDriverData.
            If bConfig Is Nothing Then Return

            sConfig = Convert.ToBase64String(bConfig)
            target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
            target.FelicaPrivate.LoadableDriverData = sConfig
        End Sub

        ''' <summary>
        ''' for v4.xx<br/>
        ''' 取得したconfig情報をメンバーに設定<br/>
        ''' </summary>
        ''' <param name="config">パース済config情報</param>
        ''' <param name="target">対象の設定値</param>
        ''' <remarks></remarks>
        Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
            ' Copies each recognised key into its field and leaves fields for missing keys
            ' unchanged. Keys are looked up exactly as written here, so matching also depends on
            ' the comparer the caller built the dictionary with. IDLENGTH goes to HidIClass and
            ' all other keys go to Ssfc.
            If config.ContainsKey("IDLENGTH") Then target.HidIClass.IdLength = config("IDLENGTH")
            If config.ContainsKey("AREA") Then target.Ssfc.AreaNo = config("AREA")
            If config.ContainsKey("BUILDING") Then target.Ssfc.BuildingrNo = config("BUILDING")
            If config.ContainsKey("COMPANY") Then target.Ssfc.CompanyCode = config("COMPANY")
            If config.ContainsKey("FLOOR") Then target.Ssfc.FloorNo = config("FLOOR")
            If config.ContainsKey("ROOM") Then target.Ssfc.RoomNo = config("ROOM")
            If config.ContainsKey("SECURITYLEVEL") Then target.Ssfc.SecurityLevel = config("SECURITYLEVEL")
            ' Discrimination codes are applied only when CODE01 is present; CODE02 to CODE10 are
            ' ignored without it.
            If config.ContainsKey("CODE01") Then
                ' A missing or empty list is created if needed and then filled with ten blank
                ' entries, so indexes 0 to 9 exist. A list that already has entries is used as is
                ' and must hold at least ten of them for CODE10 to reach index 9.
                If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList()
                    End If
                    For i As Integer = 0 To 9
                        target.Ssfc.DiscriminationCodeList.Add(
                            New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf())
                    Next
                End If
                ' CODEnn maps to index nn minus one; for example, CODE05 is written to
                ' DiscriminationCodeList(4).
                target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
                If config.ContainsKey("CODE02") Then target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
                If config.ContainsKey("CODE03") Then target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
                If config.ContainsKey("CODE04") Then target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
                If config.ContainsKey("CODE05") Then target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
                If config.ContainsKey("CODE06") Then target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
                If config.ContainsKey("CODE07") Then target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
                If config.ContainsKey("CODE08") Then target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
                If config.ContainsKey("CODE09") Then target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
                If config.ContainsKey("CODE10") Then target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
            End If
        End Sub
        ''' <summary>
        ''' for v4.xx
        ''' SetPermanentSettingコマンド時のメッセージ生成<BR/>
        ''' <PRE>
        ''' 今の所、SetUserSetting(Request="SetPermanentSetting")の後方互換は考慮していない。
        ''' </PRE>
        ''' </summary>
        ''' <param name="AndroidPanel">スマート操作パネル設定値</param>
        ''' <returns>生成メッセージ</returns>
        ''' <remarks>SetPermanentsetting(Request="SetPermanentSetting")専用</remarks>
        Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As DataObjectV55.Device.AdminSetting.Network.CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
            ' Builds the fragment by string concatenation: Pswc/Enable comes first, then the four
            ' AndroidPanel values in a fixed order. Each AndroidPanel value goes through
            ' ToSafeHtml before insertion. The result is a bare Network element with no XML
            ' declaration, for the caller to embed in a larger message.
            Dim xmlMessage As New StringBuilder

            xmlMessage.Append("<Network>")
            xmlMessage.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
            xmlMessage.Append("<AndroidPanel>")
            xmlMessage.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
            xmlMessage.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
            xmlMessage.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
            xmlMessage.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
            xmlMessage.Append("</AndroidPanel>")
            xmlMessage.Append("</Network>")

            Return xmlMessage.ToString()
        End Function
        ''' <summary>
        ''' for v4.xx
        ''' レスポンスメッセージ(Request="GetPermanentSetting")から、データオブジェクトの取得<BR/>
        ''' <PRE>
        ''' 今の所、Request="GetPermanentSetting"の後方互換は考慮していない。
        ''' </PRE>
        ''' </summary>
        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="DeviceNetworkSetting">スマート操作パネル情報・スゲープー情報</param>
        ''' <returns>成否</returns>
        ''' <remarks>Request="GetPermanentSetting"専用</remarks>
        Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                          ByRef DeviceNetworkSetting As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Reads Pswc/Enable and the AndroidPanel element of a GetPermanentSetting reply into
            ' DeviceNetworkSetting. This method has no Try, so both LoadXml errors and
            ' XmlSerializer errors propagate to the caller as exceptions. One example is an
            ' AndroidPanel element whose content does not fit CAndroidPanel.
            Dim xmlDoc As XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            ' A reply without Pswc/Enable returns False before AndroidPanel is looked at.
            Dim pswcEnableNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Pswc/Enable")
            If (pswcEnableNode Is Nothing) Then
                Return False
            End If
            ' PswcEnable is stored before AndroidPanel is examined, so it stays set even if the
            ' later deserialization throws or returns False.
            DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            ' A reply with no AndroidPanel element still counts as success and leaves
            ' DeviceNetworkSetting.AndroidPanel as it was.
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//AndroidPanel")
            If node IsNot Nothing Then
                Dim obj As Object
                ' XmlSerializer builds a fresh CAndroidPanel from the element's own markup, so the
                ' existing object is replaced rather than merged. Members absent from the XML keep
                ' the new instance's defaults.
                Dim Serialize As New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Network.CAndroidPanel))
                obj = Serialize.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.AndroidPanel = CType(obj, DataObjectV55.Device.AdminSetting.Network.CAndroidPanel)
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        End Function
        ''' <summary>
        ''' for v4.xx
        ''' レスポンスメッセージ(Request="GetExternalCertificateInfo")から、データオブジェクトの取得(ClientCertInfo以外)<BR/>
        ''' <PRE>
        ''' 今の所、Request="GetExternalCertificateInfo"の後方互換は考慮していない。
        ''' </PRE>
        ''' </summary>
        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="oExternalCertificateInfoList"></param>
        ''' <returns>成否</returns>
        ''' <remarks>Request="GetExternalCertificateInfo"専用</remarks>
        Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                          ByRef oExternalCertificateInfoList As DataObjectV55.Device.AdminInfo.CExternalCertificateInfoList, ByVal sType As String, _
                            DateTimeSetting As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            ' Appends one CExternalCertificateInfo per ExternalCertificateInfo element to the
            ' caller's list without clearing it first, so repeated calls accumulate entries. A
            ' reply without any certificate element returns True and adds nothing.
            Dim xmlDoc As XmlDocument
            Dim nodeHeader As XmlNode
            Dim xmlNsMgr As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim bRet As Boolean
            Dim oExternalCertificateInfo As DataObjectV55.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo = Nothing
            xmlDoc = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                nodeList = xmlDoc.SelectNodes("//ExternalCertificateInfo")
                If nodeList Is Nothing Then
                    Return False
                End If
                For Each node As XmlNode In nodeList
                    oExternalCertificateInfo = New DataObjectV55.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo()
                    ' Each element's OuterXml is parsed again as a separate document, so the //
                    ' paths inside SetExternalCertificate see only that certificate's children.
                    ' For example, the second certificate gets its own ValidStart, not the first
                    ' one in the reply. The entry is added whatever SetExternalCertificate
                    ' returns, carrying only the fields it managed to set.
                    SetExternalCertificate(node.OuterXml, MessageNamespace, oExternalCertificateInfo, sType, DateTimeSetting)
                    oExternalCertificateInfoList.Add(oExternalCertificateInfo)
                Next
                ' An exception in the loop leaves bRet False, but entries appended before it stay
                ' in the list.
                bRet = True
            Catch ex As Exception
                nodeHeader = Nothing
            End Try

            Return bRet

        End Function
        ''' <summary>
        ''' for v4.xx
        ''' レスポンスメッセージ(Request="GetExternalCertificateInfo")から、データオブジェクトの取得(ClientCertInfo以外)<BR/>
        ''' <PRE>
        ''' 今の所、Request="GetExternalCertificateInfo"の後方互換は考慮していない。
        ''' </PRE>
        ''' </summary>
        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="ExternalCertificateInfo">証明書情報</param>
        ''' <returns>成否</returns>
        ''' <remarks>Request="GetExternalCertificateInfo"専用</remarks>
        Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                          ByRef ExternalCertificateInfo As DataObjectV55.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo, ByVal sType As String, _
                            DateTimeSetting As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            ' Fills one certificate entry from the markup of a single ExternalCertificateInfo
            ' element and stores sType unchanged as CertType. Missing Issuer, Subject, Year, Month
            ' and Day become empty strings, while missing Hour, Minute and Second become "0". So a
            ' date given only as Year/Month/Day reads as midnight.
            Dim xmlDoc As XmlDocument
            Dim nodeHeader As XmlNode
            Dim xmlNsMgr As XmlNamespaceManager
            Dim bRet As Boolean

            xmlDoc = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                nodeHeader = xmlDoc.SelectSingleNode("//ExternalCertificateInfo")
                If nodeHeader Is Nothing Then
                    ' Without an ExternalCertificateInfo element, the Try is left early, bRet
                    ' stays False and the object is untouched.
                    Exit Try
                End If

                ' CertId is required because its text node is dereferenced without a check. A
                ' missing CertId throws, the empty Catch swallows the exception, and False is
                ' returned. CertType is then already set and every later field is left as it was.
                ExternalCertificateInfo.CertType = sType
                'CertId
                ExternalCertificateInfo.CertId = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value
                'Issuer
                If xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing Then
                    ExternalCertificateInfo.Issuer = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
                Else
                    ExternalCertificateInfo.Issuer = ""
                End If
                'Subject
                If xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing Then
                    ExternalCertificateInfo.Subject = xmlDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
                Else
                    ExternalCertificateInfo.Subject = ""
                End If
                ' ValidStart and ValidEnd are searched with // from the document root, so they are
                ' found at any depth below the certificate element. The ValidStart and ValidEnd
                ' objects must already exist on ExternalCertificateInfo before their fields are
                ' assigned.
                If xmlDoc.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Year = xmlDoc.SelectSingleNode("//ValidStart/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Year = ""
                End If
                If xmlDoc.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Month = xmlDoc.SelectSingleNode("//ValidStart/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Month = ""
                End If
                If xmlDoc.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Day = xmlDoc.SelectSingleNode("//ValidStart/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Day = ""
                End If
                If xmlDoc.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Hour = xmlDoc.SelectSingleNode("//ValidStart/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Hour = "0"
                End If
                If xmlDoc.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Minute = xmlDoc.SelectSingleNode("//ValidStart/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Minute = "0"
                End If
                If xmlDoc.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidStart.Second = xmlDoc.SelectSingleNode("//ValidStart/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidStart.Second = "0"
                End If
                If xmlDoc.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Year = xmlDoc.SelectSingleNode("//ValidEnd/Year/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Year = ""
                End If
                If xmlDoc.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Month = xmlDoc.SelectSingleNode("//ValidEnd/Month/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Month = ""
                End If
                If xmlDoc.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Day = xmlDoc.SelectSingleNode("//ValidEnd/Day/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Day = ""
                End If
                If xmlDoc.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Hour = xmlDoc.SelectSingleNode("//ValidEnd/Hour/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Hour = "0"
                End If
                If xmlDoc.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Minute = xmlDoc.SelectSingleNode("//ValidEnd/Minute/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Minute = "0"
                End If
                If xmlDoc.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing Then
                    ExternalCertificateInfo.ValidEnd.Second = xmlDoc.SelectSingleNode("//ValidEnd/Second/text()").Value
                Else
                    ExternalCertificateInfo.ValidEnd.Second = "0"
                End If
                bRet = True
            Catch ex As Exception
            End Try

            Return bRet

        End Function
        ''' <summary>
        ''' Re-expresses a date held as separate string fields from the zone given by
        ''' DateTimeSetting.ComDateTime.TimeZone2 into this machine's local UTC offset. Minutes of
        ''' 30, 45 and 15 are rewritten as 5, 75 and 25, so that "hours.minutes" text parses as a
        ''' decimal hour count; for example, 5 and 30 become "5.5", which is 5.5 hours. Returns
        ''' False on any exception and True otherwise.
        ''' </summary>
        Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As DataObjectV55.Device.AdminInfo.ExternalCertificateInfo.CValidDate, _
 DateTimeSetting As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            Dim bRet As Boolean
            Dim objDateTime As Date = Nothing
            Dim sGMTPrepareHour As String
            Dim sGMTPrepareMinute As String


            ' Format with "zzz" gives the machine's current UTC offset as sign, hours and minutes,
            ' for example "+09:00" or "-03:30".
            Dim sGMTHour As String = Format(Now, "zzz")
            Dim tmpstring1() As String
            Dim sGMTDirection As String = String.Empty
            Dim CurrentDate As New DataObjectV55.Device.AdminInfo.ExternalCertificateInfo.CValidDate

            sGMTPrepareMinute = String.Empty
            sGMTPrepareHour = String.Empty
            Try
                ' Splitting on the colon gives the signed hours and the minutes. For example,
                ' "-03:30" becomes "-03" and "30", is rejoined as "-03:5", and later reads as -3.5
                ' hours.
                tmpstring1 = sGMTHour.Split(CType(":", Char))
                If tmpstring1(1) = "30" Then
                    tmpstring1(1) = "5"
                    sGMTHour = tmpstring1(0) + ":" + tmpstring1(1)
                ElseIf tmpstring1(1) = "45" Then
                    tmpstring1(1) = "75"
                    sGMTHour = tmpstring1(0) + ":" + tmpstring1(1)
                ElseIf tmpstring1(1) = "15" Then
                    tmpstring1(1) = "25"
                    sGMTHour = tmpstring1(0) + ":" + tmpstring1(1)
                End If
                ' The fields are converted on the Copy result and are assigned back to
                ' ExternalCertificateDate only at the end. An exception in between therefore
                ' returns False without that reassignment.
                CurrentDate = ExternalCertificateDate.Copy()

                With CurrentDate
                    ' A field that is empty or not an integer, or a combination that is not a real
                    ' date, throws here, and the function returns False.
                    objDateTime = New Date(CType(.Year, Integer), CType(.Month, Integer), CType(.Day, Integer), CType(.Hour, Integer), CType(.Minute, Integer), CType(.Second, Integer))
                    sGMTPrepareMinute = DateTimeSetting.ComDateTime.TimeZone2.Minute
                    If sGMTPrepareMinute = "30" Then
                        sGMTPrepareMinute = "5"
                    ElseIf sGMTPrepareMinute = "45" Then
                        sGMTPrepareMinute = "75"
                    ElseIf sGMTPrepareMinute = "15" Then
                        sGMTPrepareMinute = "25"
                    End If
                    ' For EAST the TimeZone2 offset is subtracted and for WEST it is added, which
                    ' yields UTC; the local offset is then added. For example, EAST with Hour "9",
                    ' Minute "0" and a local "+09:00" gives -9.0 and then +9.00, a net shift of
                    ' zero. Any other direction returns True with the date unchanged.
                    If DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "EAST" Then
                        sGMTDirection = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, sGMTPrepareMinute)
                        objDateTime = objDateTime.AddHours(CType(sGMTDirection, Double))
                        objDateTime = objDateTime.AddHours(CType(sGMTHour.Replace(":", "."), Double))
                    ElseIf DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper() = "WEST" Then
                        sGMTDirection = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, sGMTPrepareMinute)
                        objDateTime = objDateTime.AddHours(CType(sGMTDirection, Double))
                        objDateTime = objDateTime.AddHours(CType(sGMTHour.Replace(":", "."), Double))
                    Else
                        Return True
                    End If
                    ' Results are written back zero-padded, with hours in 24-hour form; for
                    ' example, March becomes "03" and 3 p.m. becomes "15".
                    .Year = String.Format("{0:yyyy}", objDateTime)
                    .Month = String.Format("{0:MM}", objDateTime)
                    .Day = String.Format("{0:dd}", objDateTime)
                    .Hour = String.Format("{0:HH}", objDateTime)
                    .Minute = String.Format("{0:mm}", objDateTime)
                    .Second = String.Format("{0:ss}", objDateTime)
                End With
                ExternalCertificateDate = CurrentDate.Copy()

            Catch ex As Exception
                bRet = False
                Return bRet
            End Try
            Return True

        End Function
        ''' <summary>
        ''' for v4.xx
        ''' レスポンスメッセージ(Request="GetExternalCertificateInfo")から、データオブジェクトの取得(ClientCertInfo)<BR/>
        ''' </summary>
        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="oExternalCertificateInfo"></param>
        ''' <returns>成否</returns>
        Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                          ByVal oExternalCertificateInfo As DataObjectV55.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            ' oExternalCertificateInfo is passed ByVal, but only its members are set, so the
            ' caller's object still receives SubjectEmailAddress. When a Subject element exists,
            ' its Address text is copied, or the field is cleared to String.Empty if there is no
            ' Address text. Without any Subject element the field is left alone. True is returned
            ' whenever no exception occurs, including when nothing was found.
            Dim xmlDoc As XmlDocument
            Dim nodeHeader As XmlNode
            Dim xmlNsMgr As XmlNamespaceManager
            Dim bRet As Boolean
            xmlDoc = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                nodeHeader = xmlDoc.SelectSingleNode("//Subject")
                If nodeHeader IsNot Nothing Then
                    If xmlDoc.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
                        oExternalCertificateInfo.SubjectEmailAddress = xmlDoc.SelectSingleNode("//Subject/Address/text()").Value
                    Else
                        oExternalCertificateInfo.SubjectEmailAddress = String.Empty
                    End If
                End If
                bRet = True
            Catch ex As Exception
                nodeHeader = Nothing
            End Try

            Return bRet

        End Function
    End Class
End Namespace
