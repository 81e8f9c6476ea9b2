' Turns XML message strings into address-book, program-key, box and authentication data objects.
' Every method loads its string with the XML resolver set to Nothing, then either deserializes an
' element with XmlSerializer or reads single text nodes by XPath. The list methods find every
' matching element, build each item through the single-item Set method and replace the collection
' entry with the same key number. Items are marked Registered after loading. SetAuthentication and
' SetAuthDevice then rebuild lists and adjust fields that deserialization alone leaves wrong or
' empty.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports System.Xml


Namespace Utility

	Partial Public Class CMessageUtility

#Region "Method"
#Region "Set"

		''' <summary>
		''' Returns the number of GroupAbbr elements found, not the number of entries replaced. It
		''' returns 0 when the collection is Nothing or when any step inside the Try throws; entries
		''' replaced before the exception stay replaced. Malformed XML fails in LoadXml, before the
		''' Try, so that exception reaches the caller.
		''' </summary>
		Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, _
		ByVal MessageNamespace As String, ByRef GroupAbbrCollection As DataObjectV55.Device.Address.CGroupAbbrCollection) As Integer
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)
			Dim ns As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
			ns.AddNamespace("m", MessageNamespace)
			If Not GroupAbbrCollection Is Nothing Then
				Dim nodeList As System.Xml.XmlNodeList
				Dim node As System.Xml.XmlNode
				Dim groupAbbr As DataObjectV55.Device.Address.CGroupAbbr
				Try
					'GroupAbbrリストの取得
					nodeList = xmlDoc.SelectNodes("//GroupAbbr")
					' "//GroupAbbr" matches the elements at any depth. Each one is deserialized
					' from its own OuterXml, so SetGroupAbbr sees a document whose root is that
					' element.
					For Each node In nodeList
						groupAbbr = New DataObjectV55.Device.Address.CGroupAbbr
						'１件分のGroupAbbrを格納する
						SetGroupAbbr(node.OuterXml, MessageNamespace, groupAbbr)
						Dim i As Integer
						' The scan always covers indexes 0 to 1999, whatever the collection's
						' size.
						For i = 0 To 1999
							'キーが重複しているGroupAbbrを探し、１件分ぽGroupAbbrコピーする
							If groupAbbr.GroupAbbrNo = GroupAbbrCollection(i).GroupAbbrNo Then
								GroupAbbrCollection(i) = groupAbbr.Copy
								Exit For
							End If
						Next
					Next
					' The count includes dropped elements. Three GroupAbbr elements with only two
					' matches still return 3.
					Return nodeList.Count
				Catch Exp As Exception
					node = Nothing
					Return 0
				End Try
			End If
			Return 0
		End Function


	''' <summary>
		''' MFPから取得したXMLからプログラムキー一覧を取得する
		''' </summary>
		''' <param name="xmlMessage">MFPから取得したXML</param>
		''' <param name="MessageNamespace">XMLデータ内のNampspace</param>
		''' <param name="ProgramKeyCollection">プログラムキーコレクション</param>
		''' <returns>Integer</returns>
		Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, _
ByVal MessageNamespace As String, _
ByRef ProgramKeyCollection As DataObjectV55.Device.Address.CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
			' Follows the same pattern as SetGroupAbbrList, with three differences: the scan is
			' bounded by the collection's Count, the two format flags are passed to SetProgramKey,
			' and ChgDecimalpoint runs on matched keys.
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			' Whitespace text nodes stay in each node's OuterXml, which SetProgramKey reloads with
			' PreserveWhitespace also on.
			xmlDoc.PreserveWhitespace = True
			xmlDoc.LoadXml(xmlMessage)
			Dim ns As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
			ns.AddNamespace("m", MessageNamespace)
			If Not ProgramKeyCollection Is Nothing Then
				Dim nodeList As System.Xml.XmlNodeList
				Dim node As System.Xml.XmlNode
				Dim ProgramKey As DataObjectV55.Device.Address.CProgramKey
				Try
					'ProgramKeyリストの取得
					nodeList = xmlDoc.SelectNodes("//ProgramKey")
					For Each node In nodeList
						ProgramKey = New DataObjectV55.Device.Address.CProgramKey
						'１件分のProgramKeyを格納する
						SetProgramKey(node.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)
						Dim i As Integer
						For i = 0 To ProgramKeyCollection.Count - 1
							'キーが重複しているProgramKeyを探し、１件分のProgramKeyコピーする
							If ProgramKey.KeyNo = ProgramKeyCollection(i).KeyNo Then
								' ChgDecimalpoint runs only on keys that match an entry, and it
								' runs before the copy is stored, so the stored copy carries its
								' changes.
								Call ChgDecimalpoint(ProgramKey)
								ProgramKeyCollection(i) = ProgramKey.Copy
								Exit For
							End If
						Next
					Next
					' Like the group list, this counts every ProgramKey element, matched or not.
					Return nodeList.Count
				Catch Exp As Exception
					node = Nothing
					Return 0
				End Try
			End If
			Return 0
		End Function

		''' <summary>
		''' XMLファイルからBOXの情報を取得する
		''' </summary>
		''' <param name="xmlMessage">XML文字列</param>
		''' <param name="MessageNamespace">Namespace</param>
		''' <param name="box">格納するBOX情報</param>
		''' <returns>Boolean</returns>
		Public Shared Function SetBox(ByVal xmlMessage As String, _
									  ByVal MessageNamespace As String, _
									  ByRef box As DataObjectV55.Device.Box.CBoxInfo) As Boolean

			' LoadXml sits outside the Try, so malformed XML throws to the caller instead of
			' returning False.
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)

			Dim ns As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
			ns.AddNamespace("m", MessageNamespace)

			Dim node As System.Xml.XmlNode

            Try
                node = xmlDoc.SelectSingleNode("//BoxInfo")
                ' BoxID, Attribute, Type, Name and SearchKey are read without checks. If any of
                ' those text nodes is missing, .Value on Nothing throws and the Catch below ends
                ' the function. Fields assigned before that point stay set on box.
                If Not node Is Nothing Then
                    'BoxId
                    box.BoxID = xmlDoc.SelectSingleNode("//BoxInfo/BoxID/text()").Value

                    'Attribute/Type
                    box.ComInf.BoxAttribute.Attribute = _
                        xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = _
                        xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value

                    'Name
                    box.ComInf.BoxName = _
                        xmlDoc.SelectSingleNode("//BoxInfo/Name/text()").Value

                    '検索キー
                    box.SearchKey = _
                        xmlDoc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value

                    'ユーザー名
                    node = xmlDoc.SelectSingleNode("//BoxInfo/UserName")
                    ' The remaining fields are optional: when the element or its text is absent,
                    ' the property keeps its previous value. An empty element such as <UserName/>
                    ' has no text node, so it is treated as absent rather than as an empty string.
                    If Not node Is Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = _
                            xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If
					
					'Server Name
                    node = xmlDoc.SelectSingleNode("//BoxInfo/ServerName")
                    ' ServerName needs both the element and its text node, checked in two steps,
                    ' like UserName and TrackID.
                    If Not node Is Nothing Then
                        If Not xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()") Is Nothing Then
                            box.ServerName = _
                            xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If
					
                    'トラックID
                    node = xmlDoc.SelectSingleNode("//BoxInfo/TrackID")
                    If Not node Is Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = _
                            xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If
					'Creator Name
                    If Not xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()") Is Nothing Then
                        ' CreatorName, ValidPassword and GenFormatAutoCnv test only the text node;
                        ' a missing element also yields Nothing, so the result is the same.
                        box.CreateInf.CreatorName = _
                            xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If
                    
                    'Valid Password
                    If Not xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()") Is Nothing Then
                        box.ValidPassword = _
                        xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If

                    'GenerationFormat AutoConversion
                    If Not xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") Is Nothing Then
                        box.GenFormatAutoCnv = _
                        xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If

                Else
                    ' False here means no BoxInfo element exists anywhere in the document.
                    Return False
                End If

                Return True
            Catch exp As Exception
                ' Any exception is swallowed. The function then reaches its end without a Return,
                ' so the Boolean default False is the result.
                node = Nothing
            Finally
                ' Finally runs after Return True as well as after a caught exception.
                node = Nothing
                xmlDoc = Nothing
                ns = Nothing
            End Try
		End Function

		''' <summary>
		''' XMLからアドレス帳オブジェクトを取得する
		''' </summary>
		''' <param name="xmlMessage">読み込むXML</param>
		''' <param name="MessageNamespace">Namespace</param>
		''' <param name="Abbr">アドレス帳オブジェクト</param>
		''' <returns>Boolean</returns>
		Public Shared Function SetAbbr(ByVal xmlMessage As String, _
 ByVal MessageNamespace As String, _
 ByRef Abbr As DataObjectV55.Device.Address.CAbbr) As Boolean


			' No Try is used, so load and deserialization exceptions reach the caller and the
			' ByRef Abbr is left unchanged.
			Dim xmlData As String
			'修正_1216Start
			xmlData = xmlMessage
			'修正_1216 End
			Dim xmlDoc As New XmlDocument
			' PreserveWhitespace keeps whitespace text nodes, so XmlSerializer sees whitespace
			' inside string-valued elements as written.
			xmlDoc.XmlResolver = Nothing
			xmlDoc.PreserveWhitespace = True
			xmlDoc.LoadXml(xmlData)

			'次にXmlNodeReaderを作成する
			Dim reader As System.Xml.XmlNodeReader = _
						New XmlNodeReader(xmlDoc.DocumentElement)

			'ReaderにシリアライズされたXMLを取得する
			Dim xs As System.Xml.Serialization.XmlSerializer = _
					  New System.Xml.Serialization.XmlSerializer(GetType(CAbbr))


			' The document element itself is deserialized, so it must be the root element
			' XmlSerializer expects for CAbbr, or Deserialize throws InvalidOperationException.
			Dim data As Object = xs.Deserialize(reader)

			If Not data Is Nothing Then
				Abbr = CType(data, CAbbr)
				' The caller's reference is replaced by the new object, and it is marked
				' Registered so it counts as already on the device, not as a new entry.
				Abbr.EditFlag = CEnumDefine.EEditFlag.Registered
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' XMLファイルから一つのグループ短縮を取得する
		''' </summary>
		Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, _
		 ByVal MessageNamespace As String, _
		 ByRef GroupAbbr As DataObjectV55.Device.Address.CGroupAbbr) As Boolean

			' The string is deserialized directly through a StringReader, without building an
			' XmlDocument. SetGroupAbbrList passes each element's OuterXml here.
			Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(CGroupAbbr))
			Dim data As Object = xs.Deserialize(New System.IO.StringReader(xmlMessage))
			If Not data Is Nothing Then
				GroupAbbr = CType(data, CGroupAbbr)
				' Exceptions from Deserialize propagate; SetGroupAbbrList catches them and returns
				' 0.
				GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' XMLからプログラムキーを取得する
		''' </summary>
		Public Shared Function SetProgramKey(ByVal xmlMessage As String, _
		 ByVal MessageNamespace As String, _
		 ByRef ProgramKey As DataObjectV55.Device.Address.CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean

			' Loads and deserializes the same way as SetAbbr, then changes FileFormat according to
			' the two flags. Both flags default to True, so a call without them changes no format.
			Dim xmlData As String
			xmlData = xmlMessage
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			xmlDoc.PreserveWhitespace = True
			xmlDoc.LoadXml(xmlData)

			'次にXmlNodeReaderを作成する
			Dim reader As System.Xml.XmlNodeReader = _
						New XmlNodeReader(xmlDoc.DocumentElement)

			'ReaderにシリアライズされたXMLを取得する
			Dim xs As System.Xml.Serialization.XmlSerializer = _
					  New System.Xml.Serialization.XmlSerializer(GetType(CProgramKey))


			Dim data As Object = xs.Deserialize(reader)

			If Not data Is Nothing Then
				ProgramKey = CType(data, CProgramKey)

				' The two checks are independent. With isCompactXPS False, "CompactXps" becomes
				' "Pdf"; with IsHdd False, "Xps" becomes "Pdf". A "CompactXps" key with only IsHdd
				' False keeps its format.
				If Not isCompactXPS Then
					With ProgramKey.ScanConfiguration
						If .FileFormat = "CompactXps" Then
							.FileFormat = "Pdf"
						End If
					End With
				End If

				If Not IsHdd Then
					With ProgramKey.ScanConfiguration
						If .FileFormat = "Xps" Then
							.FileFormat = "Pdf"
						End If
					End With
				End If

				' The flag is set after the format change, so a converted key is still marked
				' Registered, not edited.
				ProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' XMLファイルから設定内容を取得する
		''' </summary>
		''' <param name="xmlMessage">xml文字列</param>
		''' <param name="MessageNamespace">Namespace</param>
		''' <param name="AuthSetting">CAuthSetting</param>
		''' <returns>読み込み成否</returns>
		''' <history>
		''' 2013/11/08
		'''	A.CH.3.1 DataObject差分対応
		''' </history>
		Public Shared Function SetAuthentication(ByVal xmlMessage As String, _
												 ByVal MessageNamespace As String, _
												 ByRef AuthSetting As DataObjectV55.Device.UserAuth.CAuthSetting) As Boolean
			' Only the first AuthSetting element in document order is used. The method has no Try,
			' so any failure below throws to the caller.
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)

			Dim ns As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
			ns.AddNamespace("m", MessageNamespace)

			Dim node As System.Xml.XmlNode

			'ノードが取得できるか
			node = xmlDoc.SelectSingleNode("//AuthSetting")
			' False is returned before anything is assigned to the ByRef parameter.
			If node Is Nothing Then
				Return False
			End If

			'Serializerオブジェクトを作成
			Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(CAuthSetting))
			'XMLファイルから読み込み、逆シリアル化する
			Dim data As Object = xs.Deserialize(New System.IO.StringReader(node.OuterXml))

			' The ByRef AuthSetting is replaced here. A later exception, such as a missing
			' FunctionLimit text, leaves the caller holding this partly adjusted object.
			If Not data Is Nothing Then
				'キャスト
				AuthSetting = CType(data, CAuthSetting)
				' The top-level object, its server part and AuthDataSearch are all marked
				' Registered.
				AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered
				AuthSetting.ServerEditFlag = CEnumDefine.EEditFlag.Registered
				AuthSetting.AuthDataSearch.EditFlag = CEnumDefine.EEditFlag.Registered
				'Copy処理にてIC カード設定のコピーが処理されず、更新されない。リストを一度クリアし、再度コピーする。
				'IP範囲設定をリストに追加する。
				Dim AddressRangeList As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
				' The deserialized IP range list is cleared and rebuilt from the XML, so it holds
				' exactly one entry per AddressRange element.
				With AuthSetting.CommonMode.IPAddressRangeSettings
					.IPAddressRangeList.Clear()
				End With
				For Each node In AddressRangeList
					' Each range is reloaded as its own document, so the "//AddressRange/..."
					' queries below see only that range's children and not the first range in the
					' full message.
					Dim xmladdressRange As New System.Xml.XmlDocument
					xmladdressRange.LoadXml(node.OuterXml)
					Dim addressRange As New DataObjectV55.Device.UserAuth.Parameter.CAddressRange

					Dim valueNode As System.Xml.XmlNode
					' インデックス
					valueNode = xmladdressRange.SelectSingleNode("//AddressRange/Index/text()")
					' A missing Index, StartAddress or EndAddress leaves that property at the
					' value a new CAddressRange starts with.
					If Not valueNode Is Nothing Then
						addressRange.Index = valueNode.Value
					End If

					' 開始IPアドレス
					valueNode = xmladdressRange.SelectSingleNode("//AddressRange/StartAddress/text()")
					If Not valueNode Is Nothing Then
						addressRange.StartAddress = valueNode.Value
					End If

					' 終了IPアドレス
					valueNode = xmladdressRange.SelectSingleNode("//AddressRange/EndAddress/text()")
					If Not valueNode Is Nothing Then
						addressRange.EndAddress = valueNode.Value
					End If


					With AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList
						' A copy is added, and addressRange is recreated on each pass.
						.Add(addressRange.Copy())
					End With
				Next
				Dim AuthenticationInfoindex As Integer
				' Only servers whose IsEntryInfo is True are marked Registered; the others keep
				' the flag deserialization gave them.
				For AuthenticationInfoindex = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
					'使用するサーバー一覧設定の会員情報があるサーバーを取り出す
					If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(AuthenticationInfoindex).IsEntryInfo = True Then
						'使用するサーバー一覧設定の会員情報があるサーバー情報保持クラスの編集フラグをポスト
						' A.CH.3.1 2013/11/08 DO差分 Start
						AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(AuthenticationInfoindex).EditFlag = CEnumDefine.EEditFlag.Registered
						' A.CH.3.1 2013/11/08 DO差分 End
					End If
				Next

				'「使用する機能」を※NULL許可しないため、「使用する機能」がnullの場合にサーバ31に対応する場合
                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    ' AddressManualInput is optional. When its text is present it sets
                    ' EnableAddressManualInput. When it is absent, IsEnableAddressManualInput is
                    ' set to False instead.
                    node = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    If Not node Is Nothing Then
                        .EnableAddressManualInput = node.Value 'アドレス帳手入力
                    Else
                        .IsEnableAddressManualInput = False
                    End If

                    ' These FunctionLimit texts are required: a missing one makes .Value throw
                    ' NullReferenceException out of the method.
                    .EnableBox = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value 'ボックス
                    .EnableCopy = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value 'コピー
                    .EnableFaxSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value 'FAX送信
                    .EnablePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value    'プリント
                    .EnablePrintSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value    'プリント送信
                    .EnableScan = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value  'スキャン
                    ' The "2" properties read the same elements as the properties above them. For
                    ' example, a Copy text of "Allow" sets both EnableCopy and EnableCopy2 to
                    ' "Allow".
                    .EnableCopy2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value 'コピー
                    .EnableFaxSend2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value 'FAX送信
                    .EnablePrint2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value    'プリント
                    .EnablePrintSend2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value    'プリント送信
                    .EnableScan2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value  'スキャン
                    .EnableScanToUsb = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value  'USBへスキャン
                    .EnableWebBrowser = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value  'Webブラウザー
                    .EnableMobilePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value  'MobilePrint
                    .EnableUsbRead = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value  'UsbRead
                    ' This is called only after every FunctionLimit value has been assigned, so it
                    ' works on the values just read.
                    SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting) '$K0000157 フォーマット変換処理
                End With

				'認証キャッシュ機能の有効にNoneが設定されている場合の対応
				If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") = True Then
					' The comparison ignores case, so "None", "none" and "NONE" all become
					' "Disable"; any other value is kept.
					AuthSetting.AuthMode.AuthCasheFunction = "Disable"
				End If


				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' 本体登録の情報を取得する
		''' </summary>
		''' <param name="xmlMessage">取得した情報を含んだxml文字列</param>
		''' <param name="MessageNamespace">xmlの名前空間</param>
		''' <param name="AuthDeviceSetting">本体登録情報を格納先のCAuthDeviceSetting</param>
		''' <history>
		''' 2013/11/08
		'''	A.CH.3.1 DataObject差分対応
		''' </history>
		Public Shared Function SetAuthDevice(ByVal xmlMessage As String, _
	  ByVal MessageNamespace As String, _
	  ByRef AuthDeviceSetting As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
	  ByVal cardType As String) As Boolean
			' Works like SetAuthentication for the first AuthDevice element, without a Try, then
			' fills in card-type data when the device uses card authentication.
			Dim xmlDoc As New XmlDocument
			xmlDoc.XmlResolver = Nothing
			xmlDoc.LoadXml(xmlMessage)

			Dim ns As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
			ns.AddNamespace("m", MessageNamespace)

			Dim node As System.Xml.XmlNode

			'ノードが取得できるか
			node = xmlDoc.SelectSingleNode("//AuthDevice")
			If node Is Nothing Then
				Return False
			End If

			'Serializerオブジェクトを作成
			Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(CAuthDeviceSetting))
			'XMLファイルから読み込み、逆シリアル化する
			Dim data As Object = xs.Deserialize(New System.IO.StringReader(node.OuterXml))
			' Returns True here even when DeviceAuthMethod is not "CardAuth" and no card handling
			' runs.
			If Not data Is Nothing Then
				'キャスト
				AuthDeviceSetting = CType(data, CAuthDeviceSetting)
				'cardTypeListの追加
				If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
					' Each EnableCardType's text is appended to the list that deserialization
					' produced. The list is not cleared first, unlike the IP ranges in
					' SetAuthentication.
					Dim cartTypeList As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
					For Each node In cartTypeList
						Dim xmlcardType As New System.Xml.XmlDocument
						xmlcardType.LoadXml(node.OuterXml)
						' A.CH.3.1 2013/11/08 DO差分 Start
						Dim enableCardType As New CEnableCardType
						' A CardType element without text makes .Value throw out of the method.
						enableCardType.CardType = xmlcardType.SelectSingleNode("//EnableCardType/CardType/text()").Value
						AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(enableCardType.Copy())
						' A.CH.3.1 2013/11/08 DO差分 End
					Next
					' 有効カードにMifare及びAndroidがある場合、優先順位を考慮
					If AuthDeviceSetting.IsCard() AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
						Dim existsAndroid As Boolean = False
						Dim existsMifare As Boolean = False
						For Each enableCardType As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
						' These flags record whether Mifare and Android both appear, which decides
						' the branch below.
						If enableCardType.CardType = "Mifare" Then
							existsMifare = True
						ElseIf enableCardType.CardType = "Android" Then
							existsAndroid = True
						End If
						Next
						' Mifare、Androidの順に設定内容を移し変える
						If existsMifare AndAlso existsAndroid Then
							' With both enabled, an empty CardType becomes "Mifare" and an empty
							' CardType2 becomes "Android". Values that are already set are kept.
							If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
								AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
							End If
							If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
								AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
							End If
						Else
							' Otherwise, the first type that is neither Mifare nor Android fills
							' an empty CardType, and a Mifare or Android entry is written into
							' CardType2.
							For Each enableCardType As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
								If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) _
									 AndAlso enableCardType.CardType <> "Mifare" AndAlso enableCardType.CardType <> "Android" Then
									AuthDeviceSetting.CardAuthSetting.CardType = enableCardType.CardType
								End If
								If enableCardType.CardType = "Mifare" Then
									AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
								ElseIf enableCardType.CardType = "Android" Then
									AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
								End If
								' Ssfcの場合、識別コード一覧を取得する
								If "Ssfc".Equals(enableCardType.CardType) Then
									' A Nothing or empty company code becomes String.Empty, so
									' later code never reads Nothing here.
									If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
										AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
									End If
									' Every DiscriminationCode in the whole message is appended;
									' if "Ssfc" is listed twice, the codes are added twice.
									cartTypeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
									For Each codeNode As System.Xml.XmlNode In cartTypeList
										Dim xmlCode As New System.Xml.XmlDocument
										xmlCode.LoadXml(codeNode.OuterXml)
										Dim discriminationCode As New CDiscriminationCodeinf
										discriminationCode.DiscriminationCode = xmlCode.SelectSingleNode("//DiscriminationCode/text()").Value
										AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(discriminationCode)
									Next
								End If
							Next
						End If
						'CardType2に値がある場合、CardTypeにCardType2の内容を移し変える
						If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) _
							 AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
							' For example, if only Mifare is enabled and CardType starts empty,
							' the loop sets CardType2 to "Mifare" and this step moves it, giving
							' CardType "Mifare" and CardType2 empty.
							AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
							AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
						ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) _
							 AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
							'CardTypeとCardType2が同じ場合、CardType2の内容を消す
							AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
						End If
					End If
				End If
				Return True
			Else
				Return False
			End If
		End Function
#End Region

#End Region

	End Class
End Namespace
