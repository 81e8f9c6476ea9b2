' Converts device-setting XML messages into data objects. Each Shared function parses the message
' string into an XmlDocument, finds its section by element name anywhere in the document, and then
' either deserializes that section with XmlSerializer or fills the target field by field with
' XPath reads. SetAuthentication and SetAuthDevice deserialize first and then adjust the result:
' they rebuild lists, set edit flags and normalize card types. SetTsi and SetFileListStamp instead
' fill an object the caller already holds. A namespace manager with prefix "m" is built and passed
' to some queries, but no path uses that prefix, so elements are matched by local name with no
' namespace. SetTsi and SetFileListStamp turn exceptions into False, while the other functions let
' parse and lookup exceptions reach the caller.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Namespace Utility
    Partial Public Class CMessageUtility


#Region "Set Data To Object"

        ''' <summary>
        ''' Replaces AuthSetting with the deserialized AuthSetting section, then rebuilds the IP
        ''' range list, sets edit flags and reads each FunctionLimit switch directly from the XML.
        ''' Returns False only when deserialization yields Nothing.
        ''' </summary>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As CAuthSetting) As Boolean

            Dim xmlData As New XmlDocument

            ' Malformed XML makes LoadXml throw an XmlException, which is not caught here.
            xmlData.LoadXml(xmlMessage)

            ' Create new XmlNamespaceManager
            Dim nmspcMngr As New XmlNamespaceManager(xmlData.NameTable)
            'Add NamespaceManager with the create prefix
            nmspcMngr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode


            ' The message must contain an AuthSetting element; if it does not, xn is Nothing and
            ' reading its OuterXml below throws.
            xn = xmlData.SelectSingleNode("//AuthSetting")

            Dim xs As New XmlSerializer(GetType(CAuthSetting))

            Dim data = CType(xs.Deserialize(New StringReader(xn.OuterXml)), CAuthSetting)

            If data IsNot Nothing Then
                ' The caller's reference now points to the new object, so anything it held before
                ' is dropped. The whole setting and each sub-object touched below is marked
                ' Registered.
                AuthSetting = data
                'edit flag
                AuthSetting.EditFlag = EEditFlag.Registered
                AuthSetting.ServerEditFlag = EEditFlag.Registered
                AuthSetting.ExtensionServerEditFlag = EEditFlag.Registered
                AuthSetting.JobExecutionEditFlag = EEditFlag.Registered
                AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Registered
                AuthSetting.StrengthenAuthSetting.EditFlag = EEditFlag.Registered
                AuthSetting.ServerGroupSetting.EditFlag = EEditFlag.Registered


                ''''''''''''''''''''''''''''''' Common ''''''''''''''''''''''''''''''''

                Dim xnlList As XmlNodeList

                ' The range list is rebuilt by hand from these nodes, so the ranges in the result
                ' are exactly the AddressRange elements found, in document order.
                xnlList = xmlData.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
                ' Clearing first discards whatever the serializer placed in the list, so no range
                ' appears twice.
                AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Clear()
                For Each xnRange As XmlNode In xnlList

                    ' Loading each range into its own document keeps the "//AddressRange/..."
                    ' queries below scoped to this one range instead of matching the first range
                    ' in the message.
                    Dim nodedoc As New XmlDocument
                    nodedoc.LoadXml(xnRange.OuterXml)

                    Dim range As New CAddressRange

                    Dim xnTN As XmlNode
                    xnTN = nodedoc.SelectSingleNode("//AddressRange/Index/text()")
                    ' A missing or empty child element leaves that property at the value a new
                    ' CAddressRange starts with.
                    If xnTN IsNot Nothing Then
                        range.Index = xnTN.Value
                    End If

                    xnTN = nodedoc.SelectSingleNode("//AddressRange/StartAddress/text()")
                    If xnTN IsNot Nothing Then
                        range.StartAddress = xnTN.Value
                    End If

                    xnTN = nodedoc.SelectSingleNode("//AddressRange/EndAddress/text()")
                    If xnTN IsNot Nothing Then
                        range.EndAddress = xnTN.Value
                    End If

                    ' A copy is stored, so the list does not share the local range object.
                    AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Add(range.Copy())
                Next

                'authentication server
                For indx As Integer = 0 To AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Count - 1
                    ' Only entries whose IsEntryInfo is True are marked Registered; other entries
                    ' keep the flag they were deserialized with. The same rule is applied to each
                    ' server and group list below.
                    If AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(indx).IsEntryInfo = True Then
                        AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(indx).EditFlag = EEditFlag.Registered
                    End If
                Next
                'server group
                For indx As Integer = 0 To AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1
                    If AuthSetting.ServerGroupSetting.ServerGroupInfoList(indx).IsEntryInfo = True Then
                        AuthSetting.ServerGroupSetting.ServerGroupInfoList(indx).EditFlag = EEditFlag.Registered
                    End If
                Next
                'Icc server group
                For indx As Integer = 0 To AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
                    If AuthSetting.ServerGroupSetting.IccServerGroupInfoList(indx).IsEntryInfo = True Then
                        AuthSetting.ServerGroupSetting.IccServerGroupInfoList(indx).EditFlag = EEditFlag.Registered
                    End If
                Next
                'Icc server group
                For indx As Integer = 0 To AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                    If AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(indx).IsEntryInfo = True Then
                        AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(indx).EditFlag = EEditFlag.Registered
                    End If
                Next
                'Simple server group
                For indx As Integer = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
                    If AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(indx).IsEntryInfo = True Then
                        AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(indx).EditFlag = EEditFlag.Registered
                    End If
                Next
                'simple server group
                For indx As Integer = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
                    If AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(indx).IsEntryInfo = True Then
                        AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(indx).EditFlag = EEditFlag.Registered
                    End If
                Next


                Dim FunctionLimit As CFunctionLimit
                ' The switches below are set on this FunctionLimit object, which is read from
                ' AuthSetting.AuthMode.ServerSetting.
                FunctionLimit = AuthSetting.AuthMode.ServerSetting.FunctionLimit

                Dim xnFuncLimit As XmlNode
                xnFuncLimit = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")

                ' If AddressManualInput is present, its text is stored. If it is absent, only
                ' IsEnableAddressManualInput is set to False.
                If xnFuncLimit IsNot Nothing Then
                    FunctionLimit.EnableAddressManualInput = xnFuncLimit.Value
                Else
                    FunctionLimit.IsEnableAddressManualInput = False
                End If

                ' Box, Fax, WebBrowser, MobilePrint, UsbRead, FileUpload and FileDownload are
                ' optional. Each is read only after the existence check, so an absent element
                ' leaves its property unchanged.
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableBox = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                End If
                ' Copy, Print, PrintSend, Scan and ScanToUsb have no existence check. If any of
                ' them is missing, .Value on Nothing throws and the function does not return.
                FunctionLimit.EnableCopy = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableFaxSend = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                End If
                FunctionLimit.EnablePrint = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                FunctionLimit.EnablePrintSend = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                FunctionLimit.EnableScan = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                ' The "2" properties are read from the same XML nodes as their first counterparts,
                ' so after this block each pair holds the same text.
                FunctionLimit.EnableCopy2 = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableFaxSend2 = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                End If
                FunctionLimit.EnablePrint2 = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                FunctionLimit.EnablePrintSend2 = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                FunctionLimit.EnableScan2 = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                FunctionLimit.EnableScanToUsb = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableWebBrowser = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                End If
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()")
                If xn IsNot Nothing Then
                    FunctionLimit.EnableMobilePrint = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                End If
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableUsbRead = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                End If
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableFileUpload = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()").Value
                End If
                xn = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()", nmspcMngr)
                If xn IsNot Nothing Then
                    FunctionLimit.EnableFileDownload = xmlData.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()").Value
                End If

                ' This call comes after every FunctionLimit field is assigned, so it receives a
                ' ServerSetting whose switches already reflect the message.
                SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)


                FunctionLimit = Nothing

                ' The comparison ignores case, so "None" or "none" becomes "Disable". Any other
                ' value is kept as deserialized.
                If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") Then
                    AuthSetting.AuthMode.AuthCasheFunction = "Disable"
                End If
                Return True
            End If

            ' This is reached only when the serializer returns Nothing; in that case AuthSetting
            ' is left untouched.
            Return False
        End Function

        ''' <summary>
        ''' Replaces AuthDeviceSetting with the deserialized AuthDevice section. For card
        ''' authentication it adds the enabled card types and derives the primary and secondary card
        ''' selections (CardType, CardType2) from them. The cardType argument is not read.
        ''' </summary>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As CAuthDeviceSetting, ByVal cardType As String) As Boolean

            Dim xmlData As New XmlDocument

            xmlData.LoadXml(xmlMessage)

            Dim nmspcMngr As New XmlNamespaceManager(xmlData.NameTable)
            nmspcMngr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode
            Dim xnl As XmlNodeList

            ' As in SetAuthentication, an AuthDevice element is required, or the OuterXml access
            ' below throws.
            xn = xmlData.SelectSingleNode("//AuthDevice")

            Dim xs As New XmlSerializer(GetType(CAuthDeviceSetting))

            Dim data = CType(xs.Deserialize(New StringReader(xn.OuterXml)), CAuthDeviceSetting)

            If data IsNot Nothing Then
                AuthDeviceSetting = data
                ' The comparison is exact and case-sensitive, so every other method, or a
                ' differently cased "CardAuth", skips all card handling.
                If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    ' Each EnableCardType node is appended to the list the serializer produced;
                    ' the list is not cleared first. An entry with no CardType text throws on
                    ' .Value.
                    xnl = xmlData.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                    For Each xnCard As XmlNode In xnl
                        Dim CardTypexml As New XmlDocument
                        CardTypexml.LoadXml(xnCard.OuterXml)

                        Dim enableCard As New CEnableCardType
                        enableCard.CardType = CardTypexml.SelectSingleNode("//EnableCardType/CardType/text()").Value
                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(enableCard.Copy)
                    Next

                    ' 重複チェック
                    If AuthDeviceSetting.IsCard AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                        ' The selection rules depend only on whether Mifare and Android are both
                        ' enabled, so the loop records the presence of each.
                        Dim bExistAndroid As Boolean = False
                        Dim bExistMifare As Boolean = False
                        For Each item As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If item.CardType = "Mifare" Then
                                bExistMifare = True
                            ElseIf item.CardType = "Android" Then
                                bExistAndroid = True
                            End If
                        Next
                        ' When both are enabled, Mifare fills the first selection and Android the
                        ' second, but only where no selection was deserialized already.
                        If bExistMifare AndAlso bExistAndroid Then
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                                AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                            End If
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                            End If

                        Else
                            ' Otherwise the first enabled type that is neither Mifare nor Android
                            ' fills an empty CardType, and a Mifare or Android entry sets
                            ' CardType2. Example: list [Ssfc, Android] with nothing preselected
                            ' gives CardType Ssfc and CardType2 Android.
                            For Each item As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso item.CardType <> "Mifare" AndAlso item.CardType <> "Android" Then
                                    AuthDeviceSetting.CardAuthSetting.CardType = item.CardType
                                End If
                                If item.CardType = "Mifare" Then ' カードタイプ２＝マイファーレ
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                                ElseIf item.CardType = "Android" Then ' カードタイプ２＝テュアル
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                                End If
                                'SSFC
                                If "Ssfc".Equals(item.CardType) Then
                                    ' The company code is cleared when it is empty or when
                                    ' MultiCardTypeSelectEnable is "On" in any case. This leaves
                                    ' the discrimination code list as the only Ssfc
                                    ' identification.
                                    If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) _
                                Or AuthDeviceSetting.CardAuthSetting.MultiCardTypeSelectEnable.ToUpper.Equals("On".ToUpper()) Then
                                        '_DiscriminationCodeListの優先度が上なので会社コードをクリア
                                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                    End If
                                    ' The codes are appended for each Ssfc entry in the enabled
                                    ' list, from all DiscriminationCode nodes in the message. Each
                                    ' code node must have text, or .Value throws.
                                    xnl = xmlData.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                    For Each xnCode As XmlNode In xnl
                                        Dim DiscriminationCodexml As New XmlDocument
                                        DiscriminationCodexml.LoadXml(xnCode.OuterXml)

                                        Dim DiscriminationCode As New CDiscriminationCodeinf
                                        DiscriminationCode.DiscriminationCode = DiscriminationCodexml.SelectSingleNode("//DiscriminationCode/text()").Value
                                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(DiscriminationCode)
                                    Next
                                End If

                            Next
                        End If
                        ' カード選択２の値が設定されてCard選択1の設定がない場合、card選択１　設定に帰るする
                        If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            ' A second selection with no first one is moved up. Example: list
                            ' [Mifare] only gives CardType empty and CardType2 Mifare, which ends
                            ' as CardType Mifare and CardType2 empty.
                            AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                            'Card選択１　、 card選択２の設定値が同じの場合、card選択１　設定でカード選択２をクリアする
                        ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            ' Reaching here means CardType is not empty, so Equals is safe. A
                            ' second selection equal to the first is removed, e.g. both "Ssfc"
                            ' leaves only CardType Ssfc.
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        End If

                    End If
                End If

                Return True
            End If

            Return False

        End Function
        ''' <summary>
        ''' Fills the caller's existing Tsi object in place rather than replacing it, so Tsi must
        ''' not be Nothing. Any exception inside the Try makes the function return False, possibly
        ''' after some fields were already written.
        ''' </summary>
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As CTsi) As Boolean

            Dim xmlData As New XmlDocument

            xmlData.LoadXml(xmlMessage)

            Dim nmspcMngr As New XmlNamespaceManager(xmlData.NameTable)
            nmspcMngr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode
            ' If no TsiConfiguration element exists, nothing is changed and the function still
            ' returns True.
            xn = xmlData.SelectSingleNode("//TsiConfiguration")
            Try

                Dim xnl As XmlNodeList
                Dim intCounter As Integer = 0
                Dim intCounter1 As Integer = 0
                If Not xn Is Nothing Then
                    ' Enable and NotExistSpecifiedBox are required once the section exists. A
                    ' missing one throws, and the Catch returns False.
                    Tsi.Enable = xmlData.SelectSingleNode("//TsiConfiguration/Enable/text()", nmspcMngr).Value
                    Tsi.NotExistSpecifiedBox = xmlData.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", nmspcMngr).Value
                    ' PrintAfterReceived is optional; InnerText takes the element's full text, and
                    ' an absent element leaves the current value.
                    Dim xnTsiCfgPrintAfterRe As XmlNode = xmlData.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", nmspcMngr)
                    If Not xnTsiCfgPrintAfterRe Is Nothing Then
                        Tsi.PrintAfterReceived = xnTsiCfgPrintAfterRe.InnerText
                    End If

                    ' The second configuration is processed only when its element is a direct
                    ' child of TsiConfiguration. Its own Enable, NotExistSpecifiedBox and
                    ' PrintAfterReceived are then required.
                    Dim xnTsiCfg2 As XmlNode = xmlData.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", nmspcMngr)
                    If Not xnTsiCfg2 Is Nothing Then
                        Tsi.TsiConfiguration2.Enable = xmlData.SelectSingleNode("//TsiConfiguration2/Enable/text()", nmspcMngr).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = xmlData.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", nmspcMngr).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = xmlData.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived", nmspcMngr).InnerText
                        Dim xnTsiCfg2List As XmlNodeList = xmlData.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        ' A fresh collection replaces the old one, so the list holds only the Tsi
                        ' entries from this message.
                        Tsi.TsiConfiguration2.TsiList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CTsiCollection
                        For Each xnTsi2 As XmlNode In xnTsiCfg2List
                            Dim TsiConfig2 As CTsiSetting = New CTsiSetting
                            ' Destination and Index are direct children of each Tsi node. If
                            ' either is missing, InnerText on Nothing throws and the whole call
                            ' returns False.
                            TsiConfig2.Destination = xnTsi2.SelectSingleNode("Destination", nmspcMngr).InnerText
                            TsiConfig2.Index = xnTsi2.SelectSingleNode("Index", nmspcMngr).InnerText
                            ' TsiInfo is optional; when it is missing, the value from the new
                            ' CTsiSetting stays.
                            xn = xnTsi2.SelectSingleNode("TsiInfo/text()", nmspcMngr)
                            If Not xn Is Nothing Then
                                TsiConfig2.TsiInfo = xn.Value
                            End If

                            Dim xs1 As XmlSerializer = New XmlSerializer(GetType(CTsiSetting))
                            ' Wrapping the node's children in a CTsiSetting root lets the
                            ' serializer read the Tsi contents as a CTsiSetting. When it returns
                            ' an object, that object replaces TsiConfig, so the values read field
                            ' by field above are kept only if deserialization gives Nothing.
                            Dim objTsiSetting1 As Object = xs1.Deserialize(New StringReader("<CTsiSetting>" & xnTsi2.InnerXml & "</CTsiSetting>"))
                            If Not objTsiSetting1 Is Nothing Then
                                TsiConfig2 = CType(objTsiSetting1, CTsiSetting)
                            End If

                            ' A copy is stored so the collection does not share the working
                            ' instance.
                            Tsi.TsiConfiguration2.TsiList.Add(TsiConfig2.Copy)
                            intCounter1 += 1
                        Next
                    End If

                    ' Only Tsi elements directly under a TsiList of TsiConfiguration match, so
                    ' entries of TsiConfiguration2 are not mixed into this list.
                    xnl = xmlData.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CTsiCollection
                    For Each xnTsi As XmlNode In xnl
                        Dim TsiConfig As CTsiSetting = New CTsiSetting
                        TsiConfig.Destination = xnTsi.SelectSingleNode("Destination", nmspcMngr).InnerText
                        TsiConfig.Index = xnTsi.SelectSingleNode("Index", nmspcMngr).InnerText
                        xn = xnTsi.SelectSingleNode("TsiInfo/text()", nmspcMngr)
                        If Not xn Is Nothing Then
                            TsiConfig.TsiInfo = xn.Value
                        End If

                        Dim xs As XmlSerializer = New XmlSerializer(GetType(CTsiSetting))
                        ' As for the second list, a deserialized object replaces the manually
                        ' filled one when the serializer returns it.
                        Dim objTsiSetting As Object = xs.Deserialize(New StringReader("<CTsiSetting>" & xnTsi.InnerXml & "</CTsiSetting>"))
                        If Not objTsiSetting Is Nothing Then
                            TsiConfig = CType(objTsiSetting, CTsiSetting)
                        End If

                        Tsi.TsiList.Add(TsiConfig.Copy)
                        intCounter += 1
                    Next
                End If

                Return True
            Catch ex As Exception
                xn = Nothing
                ' Parse and lookup failures inside the Try end here. The Tsi fields and lists
                ' assigned before the failure keep their new values.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Replaces CommonPaperHandling with the deserialized CommonPaperHandling section. The
        ''' element must exist, or the OuterXml access throws, and a malformed message makes LoadXml
        ''' throw; neither case is caught.
        ''' </summary>
        Public Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CommonPaperHandling As CCommonPaperHandling) As Boolean

            Dim xmlData As New XmlDocument

            xmlData.LoadXml(xmlMessage)

            Dim nmspcMngr As New XmlNamespaceManager(xmlData.NameTable)
            nmspcMngr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode

            xn = xmlData.SelectSingleNode("//CommonPaperHandling")

            Dim xs As New XmlSerializer(GetType(CCommonPaperHandling))

            ' The OuterXml of the found element is what is deserialized, so the element itself is
            ' the root the serializer reads.
            Dim data = CType(xs.Deserialize(New StringReader(xn.OuterXml)), CCommonPaperHandling)

            If data IsNot Nothing Then
                CommonPaperHandling = data
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Replaces fax with the deserialized Fax section. "//Fax" takes the first Fax element
        ''' anywhere in the message, and the function throws if there is none.
        ''' </summary>
        Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As CPermanentFax) As Boolean

            Dim xmlData As New XmlDocument

            xmlData.LoadXml(xmlMessage)

            Dim nmspcMngr As New XmlNamespaceManager(xmlData.NameTable)
            nmspcMngr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode

            xn = xmlData.SelectSingleNode("//Fax")

            Dim xs As New XmlSerializer(GetType(CPermanentFax))

            ' False is returned only when the serializer gives Nothing, and the caller's object is
            ' then left as it was.
            Dim data = CType(xs.Deserialize(New StringReader(xn.OuterXml)), CPermanentFax)

            If data IsNot Nothing Then
                fax = data
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the caller's RegistFileStampList from every StampList/Stamp element,
        ''' deserializing each one whole. FileListStamp must already exist. Failures inside the Try
        ''' become False, while a malformed message throws from LoadXml before the Try.
        ''' </summary>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As DataObjectV74.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            Dim xmlData As New XmlDocument
            Dim xnList As XmlNodeList
            Dim xn As XmlNode
            Dim i As Integer = 0
            xmlData.LoadXml(xmlMessage)
            Dim nmspcMngr As New XmlNamespaceManager(xmlData.NameTable)
            nmspcMngr.AddNamespace("m", MessageNamespace)
            Try

                xnList = xmlData.SelectNodes("//StampList/Stamp")

                ' The list is cleared before any stamp is read. A message with no stamps therefore
                ' leaves it empty and still returns True.
                FileListStamp.RegistFileStampList.Clear()


                For Each xnnode As XmlNode In xnList


                    xn = xnnode

                    Dim registShortcut As New CRegistFileStamp


                    Dim xs As New XmlSerializer(GetType(CRegistFileStamp))

                    ' Each Stamp element's own XML, with the element as root, is given to the
                    ' serializer as a CRegistFileStamp.
                    Dim data = xs.Deserialize(New StringReader(xn.OuterXml))
                    If data IsNot Nothing Then
                        registShortcut = CType(data, CRegistFileStamp)
                    Else
                        ' Returning here leaves the list holding only the stamps read before this
                        ' one.
                        Return False
                    End If

                    ' A copy is stored so that list entries do not share the deserialized
                    ' instance.
                    FileListStamp.RegistFileStampList.Add(registShortcut.Copy)
                    i += 1
                Next
                ' True means every Stamp element was deserialized and added in document order.
                Return True
            Catch ex As Exception
                xn = Nothing
                Return False
            End Try

        End Function

#End Region


    End Class 'CMessageUtility

End Namespace
