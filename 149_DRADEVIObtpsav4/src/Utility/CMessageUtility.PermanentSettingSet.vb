' Converts XML message strings from another layer into the data objects for permanent admin
' settings (fax, file-list stamps, scan, header/footer stamps, network fax, IFax) and for user
' authentication lists. Each shared function loads the message into a new XmlDocument and finds
' elements with XPath paths that search the whole document. It then deserializes them with
' XmlSerializer or copies single text nodes into the ByRef argument the caller passes. The
' functions share no state and return a Boolean success flag, or, for the user lists, a count of
' processed elements. SetUserPackageAuthDataList only updates users it finds by AuthNo in the
' given collection, so that collection has to be filled first, for example by SetUserList.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace Utility
	Partial Public Class CMessageUtility

#Region "    ComponentDeviceMessage2(Device)"

#Region "Message-SetFax"
		''' <summary>
		''' XmlメッセージからSDK内で使用するクラス（CPermanentFax）へ変換を行う
		''' </summary>
		''' <param name="xmlMessage">別のLayerから渡されたメッセージのXML</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="fax">変換結果を保持するクラス</param>
		''' <returns>処理結果（true：正常処理、false：異常処理）</returns>
		Public Shared Function SetFax(ByVal xmlMessage As String _
									  , ByVal MessageNamespace As String _
									  , ByRef fax As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
			Dim ret As Boolean

			Dim xmlDoc As New XmlDocument
			' Clearing the resolver stops LoadXml from fetching external DTDs or entities the
			' message refers to; every function here does this before loading.
			xmlDoc.XmlResolver = Nothing
			Dim xmlGeneral As XmlNode
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			' The path starts with "//", so the first Fax element anywhere in the message is
			' taken, however deeply it is nested.
			xmlGeneral = xmlDoc.SelectSingleNode("//Fax")

			Dim obj As Object
			Dim ser As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPermanentFax))
			' If the message has no Fax element, xmlGeneral is Nothing and reading OuterXml
			' throws; with no Try in this method, that exception reaches the caller instead of a
			' False result.
			obj = ser.Deserialize(New System.IO.StringReader(xmlGeneral.OuterXml))
			' fax is replaced only when the serializer returns an object; otherwise the caller's
			' instance is left as it was and False is returned.
			If obj IsNot Nothing Then
				fax = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPermanentFax)
				ret = True
			Else
				ret = False
			End If

			SetFax = ret
		End Function
#End Region

#Region "Message-SetFileListStamp"
		''' <summary>
		''' XmlメッセージからSDK内で使用するクラス（CFileListStamp）へ変換を行う
		''' </summary>
		''' <param name="xmlMessage">別のLayerから渡されたメッセージのXML</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="FileListStamp">変換結果を保持するクラス</param>
		''' <returns>処理結果（true：正常処理、false：異常処理）</returns>
		Public Shared Function SetFileListStamp(ByVal xmlMessage As String _
												, ByVal MessageNamespace As String _
												, ByRef FileListStamp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
			Dim ret As Boolean
			Dim index As Integer

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			index = 0
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			Dim xmlNodeList As XmlNodeList
			Dim xmlStamp As XmlNode
			Dim stamp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
			Dim obj As Object
			Dim ser As XmlSerializer

			Try
				' Every Stamp directly under a StampList anywhere in the message becomes one
				' entry; with no matches the loop does nothing and the method returns True with an
				' empty list.
				xmlNodeList = xmlDoc.SelectNodes("//StampList/Stamp")
				' The list is emptied before the loop, so stamps from an earlier call never mix
				' with these; if a later stamp fails, the list keeps the stamps added before the
				' failure.
				FileListStamp.RegistFileStampList.Clear()

				For Each node As XmlNode In xmlNodeList
					xmlStamp = node

					stamp = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
					ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
					' Each Stamp element is deserialized on its own as a CRegistFileStamp, so its
					' XML must match what that type's serializer expects; a mismatch throws and
					' the Catch turns it into False.
					obj = ser.Deserialize(New System.IO.StringReader(xmlStamp.OuterXml))
					If obj IsNot Nothing Then
						stamp = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
					Else
						Return False
					End If

					FileListStamp.RegistFileStampList.Add(stamp.Copy())
					index += 1
				Next

				ret = True
			Catch ex As Exception
				' Any exception ends in False instead of propagating, including the one raised
				' when FileListStamp or its RegistFileStampList is Nothing.
				xmlStamp = Nothing
				ret = False
			End Try
			Return ret

		End Function
#End Region

#Region "Message-SetScan"
		''' <summary>
		''' XmlメッセージからSDK内で使用するクラス（CScan）へ変換を行う
		''' </summary>
		''' <param name="xmlMessage">別のLayerから渡されたメッセージのXML</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="Scan">変換結果を保持するクラス</param>
		''' <returns>処理結果（true：正常処理、false：異常処理）</returns>
		Public Shared Function SetScan(ByVal xmlMessage As String _
									   , ByVal MessageNamespace As String _
									   , ByRef Scan As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CScan) As Boolean
			Dim contentSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CContentSetting
			Dim prefixSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
			Dim searchablePdfLanguage As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
			Dim subjectSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
			Dim suffixSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
			Dim xmlNodeList As XmlNodeList

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			Dim xmlDocItem As XmlDocument
			xmlDocItem = New XmlDocument
			' PreserveWhitespace is set on the helper document that re-reads each ContentInfo, so
			' spaces and line breaks inside the body text survive that reload before
			' deserialization.
			xmlDocItem.PreserveWhitespace = True
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xmlGeneral As XmlNode
			' As in SetFax, a message without a Scan element makes OuterXml throw; SetScan has no
			' Try, so that error and every later parse error reach the caller.
			xmlGeneral = xmlDoc.SelectSingleNode("//Scan")

			Dim obj As Object
			Dim ser As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CScan))
			' The whole Scan element is deserialized first, and the five lists below are then
			' rebuilt from the XML nodes, replacing whatever the serializer put in them.
			obj = ser.Deserialize(New System.IO.StringReader(xmlGeneral.OuterXml))

			Dim arraySize As Integer
			Dim contentNode As XmlNode
			Dim content As String
			Dim subjectNode As XmlNode
			Dim prefixNode As XmlNode
			Dim suffixNode As XmlNode
			Dim languageNode As XmlNode

			If obj IsNot Nothing Then
				Scan = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CScan)

				'本文設定
				xmlNodeList = xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
				' Each list is reset to a new empty collection before its loop, so a message with
				' no ContentInfo elements yields an empty list rather than Nothing or the
				' deserialized values.
				Scan.ContentSettingList = Nothing
				Scan.ContentSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
				For Each contentNode In xmlNodeList
					contentSetting = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CContentSetting
					xmlGeneral = contentNode
					' Unlike the other lists, ContentInfo is passed through xmlDocItem so the text
					' is re-read with whitespace preserved; the serializer then reads
					' xmlDocItem.OuterXml.
					xmlDocItem.LoadXml(contentNode.OuterXml)
					ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CContentSetting))
					obj = ser.Deserialize(New System.IO.StringReader(xmlDocItem.OuterXml))
					contentSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CContentSetting)

					content = ""
					content = contentSetting.Content
					' Line breaks are turned into CR LF only when the text holds no CR LF yet: "a"
					' LF "b" becomes "a" CR LF "b", while text that already contains one CR LF is
					' left unchanged even if it also has bare LF characters. Nothing or empty
					' content is stored as it came.
					If content IsNot Nothing AndAlso content.Length > 0 AndAlso InStr(content, vbCrLf) = 0 Then
						content = content.Replace(vbLf, vbCrLf)
					End If
					contentSetting.Content = content

					Scan.ContentSettingList.Add(contentSetting.Copy())
				Next

				'件名設定
				xmlNodeList = xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
				' Subject, prefix and suffix lists follow one pattern: reset the list, deserialize
				' each element straight from its OuterXml, then add a copy.
				Scan.SubjectSettingList = Nothing
				Scan.SubjectSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
				For Each subjectNode In xmlNodeList
					subjectSetting = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
					ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
					obj = ser.Deserialize(New System.IO.StringReader(subjectNode.OuterXml))
					subjectSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
					Scan.SubjectSettingList.Add(subjectSetting.Copy())
				Next

				'プレフィックス設定
				xmlNodeList = xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
				Scan.PrefixSettingList = Nothing
				Scan.PrefixSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
				For Each prefixNode In xmlNodeList
					prefixSetting = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
					ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
					obj = ser.Deserialize(New System.IO.StringReader(prefixNode.OuterXml))
					prefixSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
					Scan.PrefixSettingList.Add(prefixSetting.Copy())
				Next

				'サフィックス設定
				xmlNodeList = xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
				Scan.SuffixSettingList = Nothing
				Scan.SuffixSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
				For Each suffixNode In xmlNodeList
					suffixSetting = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
					ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
					obj = ser.Deserialize(New System.IO.StringReader(suffixNode.OuterXml))
					suffixSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
					Scan.SuffixSettingList.Add(suffixSetting.Copy())
				Next

				'サーチャブルPDF言語
				arraySize = 0
				xmlGeneral = xmlDoc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
				' ArraySize must exist and hold a number: a missing node makes InnerText throw,
				' and a non-numeric value makes CInt throw.
				arraySize = CInt(xmlGeneral.InnerText)
				' With ArraySize 0 or less the language list is not touched and keeps what the
				' Scan deserialization produced. With a positive size it is rebuilt from every
				' SearchablePdfLanguage element, and the element count is not checked against
				' ArraySize.
				If arraySize > 0 Then
					xmlNodeList = xmlDoc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
					Scan.SearchablePdfLanguageList = Nothing
					Scan.SearchablePdfLanguageList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
					For Each languageNode In xmlNodeList
						searchablePdfLanguage = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
						ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
						obj = ser.Deserialize(New System.IO.StringReader(languageNode.OuterXml))
						searchablePdfLanguage = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
						Scan.SearchablePdfLanguageList.Add(searchablePdfLanguage.Copy())
					Next
				End If

				' The converter runs only after all lists are rebuilt, so it sees the final Scan;
				' Scan is replaced and True returned only in this branch.
				DRADEVIO.bt.psa.v4.SdkLibV53.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)
				Return True
			End If

			Return False
		End Function
#End Region

#Region "Message-SetHeaderFooterInf"
		''' <summary>
		''' XmlメッセージからSDK内で使用するクラス（CHeaderFooterInf）へ変換を行う
		''' </summary>
		''' <param name="xmlMessage">別のLayerから渡されたメッセージのXML</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="HeaderFooterInf">変換結果を保持するクラス</param>
		''' <returns>処理結果（true：正常処理、false：異常処理）</returns>
		Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String _
												  , ByVal MessageNamespace As String _
												  , ByRef HeaderFooterInf As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
			Dim ret As Boolean
			Dim index As Integer

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			index = 0
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			Dim xmlNodeList As XmlNodeList
			Dim xmlStamp As XmlNode
			Dim stamp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
			Dim obj As Object
			Dim ser As XmlSerializer

			Try
				xmlNodeList = xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
				' Clearing first means an empty match list still returns True, with the stamp list
				' left empty.
				HeaderFooterInf.HeaderFooterStampList.Clear()

				For Each node As XmlNode In xmlNodeList
					' A path starting with "//" is evaluated from the document root even when
					' called on node, so this takes the index-th HeaderFooterStamp of the whole
					' message. index grows once per loop, so with three stamps the iterations take
					' the first, second and third in document order.
					xmlStamp = node.SelectNodes("//HeaderFooterStamp").Item(index)

					stamp = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
					ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
					obj = ser.Deserialize(New System.IO.StringReader(xmlStamp.OuterXml))
					If obj IsNot Nothing Then
						stamp = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
					Else
						' A Nothing result returns False at once, leaving the stamps added so far
						' in the list.
						Return False
					End If

					HeaderFooterInf.HeaderFooterStampList.Add(stamp.Copy())
					index += 1
				Next

				ret = True
			Catch ex As Exception
				' Any exception, such as a Nothing HeaderFooterInf or a stamp the serializer
				' rejects, makes the method return False.
				xmlStamp = Nothing
				ret = False
			End Try
			Return ret

		End Function
#End Region

#Region "Message-SetNetworkFax"
		''' <summary>
		''' XmlメッセージからSDK内で使用するクラス(CNetworkFaxPermanentInf)に変換を行う
		''' </summary>
		''' <param name="xmlMessage">別のLayerから渡されたメッセージのXML</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="networkFax">変換結果を保持するクラス</param>
		''' <returns>処理結果（true：正常処理、false：異常処理）</returns>
		Public Shared Function SetNetworkFax(ByVal xmlMessage As String _
																													, ByVal MessageNamespace As String _
																													, ByRef networkFax As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
			Dim retSDK As Boolean = True
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			'メッセージより値を取得する
			Dim xmlNode As Xml.XmlNode

			xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")

			' When the message has no NetworkFaxSetting, the type is marked "None" and the call
			' succeeds without reading the report or any other field.
			If xmlNode Is Nothing Then
				networkFax.NetworkFaxSetting.TypeInfo = "None"
				Return True
			End If

			' Each value is read through text(), so an empty element has no text node and counts
			' as missing. The first missing value returns False, and values already written into
			' networkFax stay set. networkFax and its Report and NetworkFaxSetting members must
			' already exist.
			xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
			If xmlNode IsNot Nothing Then
				networkFax.Report.NetworkFaxError = xmlNode.Value
			Else
				Return False
			End If

			xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
			If xmlNode IsNot Nothing Then
				networkFax.NetworkFaxSetting.TypeInfo = xmlNode.Value
			Else
				Return False
			End If

			xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
			If xmlNode IsNot Nothing Then
				networkFax.NetworkFaxSetting.CompressMono = xmlNode.Value
			Else
				Return False
			End If

			' The type read above decides which extra fields are required: "SipFax" needs
			' IpAddress and PortNo, "IPAddressFax" needs CompatibleSetting and ColorPermission,
			' and any other type needs only the common fields.
			If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
				xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
				If xmlNode IsNot Nothing Then
					networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = xmlNode.Value
				Else
					Return False
				End If

				xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
				If xmlNode IsNot Nothing Then
					networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = xmlNode.Value
				Else
					Return False
				End If

			End If

			If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
				xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
				If xmlNode IsNot Nothing Then
					networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = xmlNode.Value
				Else
					Return False
				End If

				xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
				If xmlNode IsNot Nothing Then
					networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = xmlNode.Value
				Else
					Return False
				End If
			End If

			' retSDK is never lowered from True; every failure leaves earlier through Return
			' False.
			SetNetworkFax = retSDK
		End Function
#End Region

#Region "Message-SetIFax"
		''' <summary>
		''' XmlメッセージからSDK内で使用するクラス（CPermanentIfax）へ変換を行う
		''' </summary>
		''' <param name="xmlMessage">別のLayerから渡されたメッセージのXML</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="ifax">変換結果を保持するクラス</param>
		''' <returns>処理結果（true：正常処理、false：異常処理）</returns>
		Public Shared Function SetIFax(ByVal xmlMessage As String _
									  , ByVal MessageNamespace As String _
									  , ByRef ifax As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean
			Dim ret As Boolean

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xmlGeneral As XmlNode
			' This is the same pattern as SetFax, applied to the first Ifax element; a missing
			' element makes OuterXml throw to the caller.
			xmlGeneral = xmlDoc.SelectSingleNode("//Ifax")

			Dim obj As Object
			Dim ser As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPermanentIfax))

			obj = ser.Deserialize(New System.IO.StringReader(xmlGeneral.OuterXml))
			If obj IsNot Nothing Then
				ifax = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPermanentIfax)
				ret = True
			Else
				ret = False
			End If

			SetIFax = ret
		End Function
#End Region

#Region "　Message-SetUserList"


		''' <summary>
		''' Xmlメッセージから 認証ユーザリストを取得する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="UserInfoCollection">認証ユーザーコレクション</param>
		Public Shared Function SetUserList(ByVal xmlMessage As String _
																, ByVal MessageNamespace As String _
																, ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection) As Integer

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			' LoadXml runs before the null check and outside the Try, so malformed XML throws to
			' the caller rather than producing 0.
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			Dim xmlNodeRet As XmlNodeList = Nothing
			Dim xmlNode As XmlNode
			Dim ret As Integer
			Dim UserInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

			' A Nothing collection returns 0, the same value as a failure or a message without
			' users.
			If UserInfoCollection Is Nothing Then
				Return 0
			End If


			Try
				xmlNodeRet = xmlDoc.SelectNodes("//AuthUserSetting")

				For Each node As XmlNode In xmlNodeRet

					UserInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

					' SetUserInfo receives only this element's XML, so its searches stay inside
					' one user; its return value is not checked, so the user is added either way.
					SetUserInfo(node.OuterXml, MessageNamespace, UserInfo)
					' Users are appended without clearing the collection, so existing entries stay
					' and a repeated call adds the same users again.
					UserInfoCollection.Add(UserInfo.Copy())

				Next

				' The result is the number of matched elements. On an exception it becomes 0, yet
				' the users added before the failure remain in the collection.
				ret = xmlNodeRet.Count

			Catch ex As Exception
				xmlNode = Nothing
				ret = 0
			End Try
			Return ret

		End Function
#End Region


#Region "　Message-SetUserPackageAuthDataList"

		''' <summary>
		''' Stores the authentication method, card type and decoded data on users already in the
		''' collection, matched by AuthNo. It returns the number of AuthUserData elements handled,
		''' or 0 on any failure or a Nothing collection.
		''' </summary>
		Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String _
																									, ByVal _CardType As String _
																									, ByVal xmlMessage As String _
																									, ByVal MessageNamespace As String _
																									, ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
																									, ByVal sBioType As String) As Integer

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			Dim authDataBinary As Byte()
			Dim authDataBinary2 As Byte()
			Dim xmlNodeRet As XmlNodeList = Nothing
			Dim xmlNode As XmlNode
			Dim xmldoc1 As XmlDocument
			Dim xmlData As XmlNode
			Dim ret As Integer

			Dim sAuthData As String = ""
			Dim sAuthData2 As String = ""
			Dim sAuthNo As String
			Dim len As Integer
			Dim UserInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

			If UserInfoCollection Is Nothing Then
				Return 0
			End If


			Try

				' len is the byte length each decoded data value is cut or padded to. It stays 0,
				' meaning no resize, for methods other than BiometricAuth and CardAuth and for
				' unlisted card types.
				Select Case _AuthMethod
					Case "BiometricAuth"
						' Biometric data defaults to 376 bytes, which also covers "Au101" and any
						' unknown sBioType; only "Au102" selects 536.
						len = 376
						If sBioType = "Au101" Then
							len = 376
						ElseIf sBioType = "Au102" Then
							len = 536
						End If
					Case "CardAuth"
						' Card types are matched with exact, case-sensitive Equals, so "felica"
						' falls to the Else branch and gets 0.
						If "Felica".Equals(_CardType) Then
							len = 8
						ElseIf "Mifare".Equals(_CardType) Then
							len = 4
						ElseIf "Hid".Equals(_CardType) Then
							len = 16
						ElseIf "HidIClass".Equals(_CardType) Then
							len = 16
						ElseIf "FcfGeneral".Equals(_CardType) Then
							len = 272
						ElseIf "FcfCampus".Equals(_CardType) Then
							len = 272
						ElseIf "Ssfc".Equals(_CardType) Then
							len = 272
						ElseIf "LegicPid".Equals(_CardType) Then
							len = 16
						ElseIf "MifarePid".Equals(_CardType) Then
							len = 16
						ElseIf "FelicaPrivate".Equals(_CardType) Then
							len = 16
						Else
							len = 0
						End If
				End Select

				xmlNodeRet = xmlDoc.SelectNodes("//AuthUserData")

				For Each node As XmlNode In xmlNodeRet

					xmldoc1 = New XmlDocument
					' Each AuthUserData is loaded into its own document so the "//" searches below
					' see only this user's elements instead of the first match in the whole
					' message.
					xmldoc1.LoadXml(node.OuterXml)

					sAuthData = ""
					sAuthData2 = ""

					' AuthNo is required: without it, Value is read from Nothing and the exception
					' sends control to the Catch, returning 0.
					sAuthNo = xmldoc1.SelectSingleNode("//AuthNo/text()").Value

					xmlData = xmldoc1.SelectSingleNode("//AuthData/text()")
					If xmlData IsNot Nothing Then
						sAuthData = xmlData.Value

						' AuthData must be Base64 text; invalid input throws and the whole call
						' returns 0.
						authDataBinary = System.Convert.FromBase64String(sAuthData)

						If len <> 0 Then
							' ReDim Preserve keeps the first len bytes and pads with zero bytes.
							' For Mifare (len 4), 6 decoded bytes become their first 4, and 2
							' bytes become those 2 followed by two zeros. The resized bytes are
							' then stored as the string from byteArrayToHexString.
							ReDim Preserve authDataBinary(len - 1)
						End If
						sAuthData = byteArrayToHexString(authDataBinary)
					End If

					' AuthData2 is optional and follows the same decoding and resizing; when it is
					' absent an empty string is stored.
					xmlData = xmldoc1.SelectSingleNode("//AuthData2/text()")
					If xmlData IsNot Nothing Then
						sAuthData2 = xmlData.Value

						authDataBinary2 = System.Convert.FromBase64String(sAuthData2)

						If len <> 0 Then
							ReDim Preserve authDataBinary2(len - 1)
						End If
						sAuthData2 = byteArrayToHexString(authDataBinary2)
					End If

					' A non-numeric AuthNo makes Convert.ToInt32 throw. If the lookup yields no
					' user, the property writes below throw, and either way the method returns 0.
					UserInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(sAuthNo))
					UserInfo.UserAuthData.AuthNo = sAuthNo
					UserInfo.UserAuthData.AuthData = sAuthData
					UserInfo.UserAuthData.AuthData2 = sAuthData2
					UserInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
					UserInfo.UserAuthData.CardType = _CardType
					' The device type is written only for biometric authentication; for other
					' methods the user's previous value stays.
					If UserInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
						UserInfo.UserAuthData.BiometricAuthDeviceType = sBioType
					End If
				Next

				' As in SetUserList, a failure gives 0, but users updated before it keep their new
				' values.
				ret = xmlNodeRet.Count

			Catch ex As Exception
				xmlNode = Nothing
				ret = 0
			End Try
			Return ret

		End Function
#End Region


#Region "　Message-SetPublicUser"

		''' <summary>
		''' Xmlメッセージから 公開ユーザーを取得する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">メッセージの名前空間</param>
		''' <param name="outAuthSetting">認証設定</param>
		Public Shared Function SetPublicUser(ByVal xmlMessage As String _
															  , ByVal MessageNamespace As String _
															  , ByRef outAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As Boolean

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)

			Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			Dim xmlNodeRet As XmlNode
			Dim ret As Boolean
			Dim UserInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

			' A Nothing target returns False, although the message has already been parsed above.
			If outAuthSetting Is Nothing Then
				Return False
			End If

			Try
				' Only the first AuthUserSetting is used; with none, OuterXml is read from Nothing
				' and the Catch returns False.
				xmlNodeRet = xmlDoc.SelectSingleNode("//AuthUserSetting")

				UserInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
				SetUserInfo(xmlNodeRet.OuterXml, MessageNamespace, UserInfo)
				' Only the AuthUserSetting part of the parsed user is kept, as PublicUserSetting;
				' the rest of UserInfo is discarded.
				outAuthSetting.PublicUserSetting = UserInfo.AuthUserSetting.Copy()

				ret = True
			Catch ex As Exception
				xmlNodeRet = Nothing
				ret = False
			End Try
			Return ret

		End Function
#End Region
#End Region
#Region "ComponentFirmUpdate"
#End Region
	End Class
End Namespace
