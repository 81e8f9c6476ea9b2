' Writes package-data text files for abbreviated addresses, group abbreviated addresses, program
' keys and program-key S/MIME certificates, and builds XML request strings for abbreviated and
' group abbreviated addresses. It also parses Track and user-authentication XML into objects. Each
' Make*PackageData method writes a file header, a data header, a column header, one line per
' qualifying record passed through normalizedForPackageData, and an "@End" line. Each also fills
' htIDTable with the 1-based record position mapped to that record's number, and returns False on
' any exception. The message builders serialize a copy of the object through CXmlSerializeUtility
' and then patch the XML text by string replacement, while SetTrackList calls SetTrackInfo once
' per Track node.
Option Strict Off
Option Explicit On
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Utility
	Partial Public Class CMessageUtility

#Region "パッケージアイテムにして返します"
		''' <summary>
		''' A record is produced only for an entry whose AddressType equals "PROGRAMKEY" and whose
		''' AddressNo finds a key in oProgramKeyCollection; every other entry is skipped without
		''' error. The matched key is changed in place: its CertificationData is overwritten with
		''' the certificate's hex text, so the caller's collection keeps that value after the call.
		''' </summary>
		Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String,
															  ByVal fileName As String, ByVal SMimeList As CSMimeSettingList,
															  ByVal oProgramKeyCollection As CProgramKeyCollection,
															  ByRef htIDTable As Hashtable) As Boolean

			' RegCount counts written records, so it becomes the 1-based key of htIDTable rather
			' than the index into SMimeList.
			Dim RegCount As Integer = 0
			Dim FileHeader As FileHeader
			Dim DataHeader As DataHeader
			Dim oStreamWriter As StreamWriter = Nothing

			Try
				'FileHeaderオブジェクトの生成
				FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
				'DataHeaderオブジェクトの生成
				DataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

				' htIDTable is replaced with a new table. If a later step throws, the caller is
				' left holding the partially filled table; if FileHeader or DataHeader throws
				' first, the caller's table is kept.
				htIDTable = New Hashtable()
				' Append is False, so an existing file is truncated. This StreamWriter overload
				' writes UTF-8 without a byte order mark.
				oStreamWriter = New StreamWriter(fileName, False)

				' The three header lines must come before any record, and "@End" follows the last
				' one.
				oStreamWriter.WriteLine(FileHeader.GetLine())
				oStreamWriter.WriteLine(DataHeader.GetLine())
				oStreamWriter.WriteLine(CProgramKey.GetSmimePackageHeader())

				Dim oProgramKey As CProgramKey

				Dim oldAddressNo As String = ""
				Dim oldAddressIndex As Integer = 0

				For i As Integer = 0 To SMimeList.Count - 1
					' Both sides are upper-cased, so "ProgramKey" and "programkey" also match. An
					' AddressType of Nothing throws here and makes the method return False.
					If (SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) = True) Then
						oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
						If oProgramKey IsNot Nothing Then
							' Each certificate byte becomes two uppercase hex digits; for example,
							' bytes 10 and 255 give "0AFF".
							oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
							oStreamWriter.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
							RegCount += 1
							' If only the first and third list entries qualify, htIDTable(1) holds
							' the first key's KeyNo and htIDTable(2) holds the third's.
							htIDTable(RegCount) = oProgramKey.KeyNo
						End If
					End If
				Next

				oStreamWriter.WriteLine("@End")

				Return True

			Catch ex As Exception
				' Lines written before the exception stay in the file, because it is not deleted.
				Return False
			Finally
				' Close errors are swallowed so they cannot replace the True or False already
				' chosen by the Try block.
				If oStreamWriter IsNot Nothing Then
					Try
						oStreamWriter.Close()
					Catch ex As Exception
					End Try
					oStreamWriter = Nothing
				End If
			End Try
		End Function
		''' <summary>
		''' Rewrites Boolean text as lowercase by plain substring replacement over the whole record,
		''' so text fields are affected too; for example, "TrueColor" becomes "trueColor".
		''' </summary>
		Private Shared Function normalizedForPackageData(ByVal source As String) As String
			Dim ret As String = source
			ret = ret.Replace("True", "true")
			ret = ret.Replace("False", "false")
			Return ret
		End Function

		''' <summary>
		''' 短縮宛先のパッケージデータを作成します
		''' </summary>
		''' <param name="OapMajor"></param>
		''' <param name="OapMinor"></param>
		''' <param name="productName"></param>
		''' <param name="fileName"></param>
		''' <param name="oAbbrCollection"></param>
		''' <param name="htIDTable"></param>
		''' <returns></returns>
		'''<remarks>
		''' </remarks>
		Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String,
												   ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection,
												   ByRef htIDTable As Hashtable) As Boolean
			' Writes one record for each abbreviated address that is Appended or Registered, using
			' the same header, @End and htIDTable layout as the other package builders.
			Dim RegCount As Integer = 0
			Dim FileHeader As FileHeader
			Dim DataHeader As DataHeader

			Dim StreamWriter As StreamWriter = Nothing
			Try
				'FileHeaderオブジェクトの生成
				FileHeader = New FileHeader(OapMajor, OapMinor, productName)
				'DataHeaderオブジェクトの生成
				DataHeader = New DataHeader(CCommon.DataTypeEnum.Abbr)

				htIDTable = New Hashtable()
				StreamWriter = New StreamWriter(fileName, False)

				StreamWriter.WriteLine(FileHeader.GetLine())
				StreamWriter.WriteLine(DataHeader.GetLine())
				StreamWriter.WriteLine(CAbbr.GetPackageHeader())
				' Records with any other EditFlag are skipped and get no htIDTable entry, so
				' positions stay contiguous.
				For Each oAbbr As CAbbr In oAbbrCollection
					'レコードの状態で処理を分ける
					If (oAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse oAbbr.EditFlag = CEnumDefine.EEditFlag.Registered) Then
						' An ImageType of "Photo" is blanked before the record is built. The
						' change is made on the caller's CAbbr object and stays after the call.
						If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
							oAbbr.SendConfiguration.AddressInfo.ImageType = ""
						End If
						StreamWriter.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord()))
						RegCount += 1
						' For example, when the second collection item is the first one written,
						' htIDTable(1) holds that item's AbbrNo.
						htIDTable(RegCount) = oAbbr.AbbrNo
					End If

				Next

				StreamWriter.WriteLine("@End")

				Return True

			Catch ex As Exception
				Return False
			Finally
				If StreamWriter IsNot Nothing Then
					Try
						StreamWriter.Close()
					Catch ex As Exception
					End Try
					StreamWriter = Nothing
				End If
			End Try


		End Function


		''' <summary>
		''' グループ短縮宛先のパッケージデータを作成します
		''' </summary>
		''' <param name="OapMajor"></param>
		''' <param name="OapMinor"></param>
		''' <param name="inProductName"></param>
		''' <param name="fileName"></param>
		''' <param name="oGroupAbbrCollection"></param>
		''' <param name="htIDTable"></param>
		''' <returns></returns>
		'''<remarks>
		''' </remarks>
		Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String,
														ByVal inProductName As String, ByVal fileName As String,
														ByVal oGroupAbbrCollection As CGroupAbbrCollection,
														ByRef htIDTable As Hashtable) As Boolean
			' Follows the same steps as MakeAbbrPackageData but without any image handling, keying
			' htIDTable by GroupAbbrNo.
			Dim RegCount As Integer = 0
			Dim FileHeader As FileHeader
			Dim DataHeader As DataHeader
			Dim StreamWriter As StreamWriter = Nothing
			Try
				'FileHeaderオブジェクトの生成
				FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
				'DataHeaderオブジェクトの生成
				DataHeader = New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

				htIDTable = New Hashtable()
				StreamWriter = New StreamWriter(fileName, False)

				StreamWriter.WriteLine(FileHeader.GetLine())
				StreamWriter.WriteLine(DataHeader.GetLine())
				StreamWriter.WriteLine(CGroupAbbr.GetPackageHeader())

				' Only Appended or Registered group records are written; the others leave no line
				' and no table entry.
				For Each oGroupAbbr As CGroupAbbr In oGroupAbbrCollection
					'レコードの状態で処理を分ける
					If (oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered) Then
						StreamWriter.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord()))
						RegCount += 1
						htIDTable(RegCount) = oGroupAbbr.GroupAbbrNo
					End If
				Next

				StreamWriter.WriteLine("@End")

				Return True

			Catch ex As Exception
				Return False
			Finally
				If StreamWriter IsNot Nothing Then
					Try
						StreamWriter.Close()
					Catch ex As Exception
					End Try
					StreamWriter = Nothing
				End If
			End Try


		End Function

		''' <summary>
		''' プログラムのパッケージデータを作成する
		''' </summary>
		''' <param name="OapMajor"></param>
		''' <param name="OapMinor"></param>
		''' <param name="fileName"></param>
		''' <param name="oProgramKeyCollection"></param>
		''' <param name="htIDTable"></param>
		''' <returns></returns>
		Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String,
													  ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection,
													  ByRef htIDTable As Hashtable) As Boolean
			' Before each qualifying program key is written, its send settings are adjusted in
			' place. These edits remain on the caller's collection objects.
			Dim RegCount As Integer = 0
			Dim FileHeader As FileHeader
			Dim DataHeader As DataHeader
			Dim oStreamWriter As StreamWriter = Nothing

			Try
				'FileHeaderオブジェクトの生成
				FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
				'DataHeaderオブジェクトの生成
				DataHeader = New DataHeader(CCommon.DataTypeEnum.ProgramKey)

				htIDTable = New Hashtable()
				oStreamWriter = New StreamWriter(fileName, False)

				oStreamWriter.WriteLine(FileHeader.GetLine())
				oStreamWriter.WriteLine(DataHeader.GetLine())
				oStreamWriter.WriteLine(CProgramKey.GetPackageHeader())

				' Keys with an EditFlag other than Appended or Registered produce no record and no
				' htIDTable entry.
				For Each oProgramKey As CProgramKey In oProgramKeyCollection
					'削除されている場合はレコードを作成しない
					If (oProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended OrElse oProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered) Then
						'オプション レコードの状態で処理を分ける

						oProgramKey.SendConfiguration.SendGroup = "Send"
						' SendGroup has just been forced to "Send". AbbrNo is then cleared unless
						' the send mode is Abbr, and GroupAbbrNo is cleared unless it is
						' GroupAbbr, so at most one of the two numbers survives into the record.
						If oProgramKey.WhatIsMySendMode() <> CEnumDefine.SendModeType.Abbr Then
							oProgramKey.SendConfiguration.AddressInfo.AbbrNo = ""
						End If

						If oProgramKey.WhatIsMySendMode() <> CEnumDefine.SendModeType.GroupAbbr Then
							oProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo = ""
						End If

						'点検サービスからの登録のため必ず設定
						If oProgramKey.SendConfiguration.EmailInfo.AttachmentFileSetting Is Nothing OrElse
						   oProgramKey.SendConfiguration.EmailInfo.AttachmentFileSetting.Length = 0 Then
							' A value of Nothing or an empty string becomes "MultiFile"; any
							' non-empty value is kept as it is.
							oProgramKey.SendConfiguration.EmailInfo.AttachmentFileSetting = "MultiFile"
						End If
						oStreamWriter.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord()))
						RegCount += 1
						htIDTable(RegCount) = oProgramKey.KeyNo
					End If
				Next

				oStreamWriter.WriteLine("@End")

				Return True

			Catch ex As Exception
				Return False
			Finally
				If oStreamWriter IsNot Nothing Then
					Try
						oStreamWriter.Close()
					Catch ex As Exception
					End Try
					oStreamWriter = Nothing
				End If
			End Try

		End Function
#End Region

		''' <summary>
		''' バイト列を文字列に変換する
		''' </summary>
		''' <param name="arr"></param>
		''' <returns></returns>
		Private Shared Function byteArrayToHexString(ByVal arr() As Byte) As String
			' Returns an empty string for Nothing or an empty array. Otherwise each byte becomes
			' two uppercase digits, so {1, 171} gives "01AB".
			Dim ret As New StringBuilder()
			If arr Is Nothing OrElse arr.Length = 0 Then
				Return ""
			End If

			For i As Integer = 0 To arr.Length - 1
				ret.Append(arr(i).ToString("X2"))
			Next
			Return ret.ToString()
		End Function

		''' <summary>
		''' 文字列をバイト列に変換する
		''' </summary>
		''' <param name="hexString"></param>
		''' <returns></returns>
		Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
			' An odd length returns Nothing instead of throwing; for example, "0AF" gives Nothing.
			' A hexString of Nothing throws here.
			If (hexString.Length Mod 2) <> 0 Then
				Return Nothing
			End If

			' The length is even at this point, so the division is exact: "0AFF" gives n = 2 and
			' the bytes {10, 255}. Any non-hex pair makes Byte.Parse throw.
			Dim n As Int32 = Convert.ToInt32(hexString.Length / 2)
			Dim arr(n - 1) As Byte
			For i As Integer = 0 To n - 1
				arr(i) = Byte.Parse(hexString.Substring(i * 2, 2), NumberStyles.AllowHexSpecifier)
			Next
			Return arr
		End Function

		''' <summary>
		''' Xml文字列からTrackObjectにすべてのTrack情報を格納する
		''' </summary>
		''' <param name="xmlMessage"></param>
		''' <param name="MessageNamespace"></param>
		''' <param name="TrackInfoCollection"></param>
		''' <returns>設定したCTrackInfoの数</returns>
		Public Shared Function SetTrackList(ByVal xmlMessage As String,
											 ByVal MessageNamespace As String,
											 ByRef TrackInfoCollection As CTrackInfoCollection) As Integer
			' The XML is loaded before the null check below, so malformed XML throws out of this
			' method even when TrackInfoCollection is Nothing.
			Dim doc As New XmlDocument()
			'操作対象のXMLをロード
			doc.LoadXml(xmlMessage)
			'名前空間を指定
			Dim nsMgr As New XmlNamespaceManager(doc.NameTable)
			' The "m" prefix is registered, but the query below uses no prefix. It therefore
			' matches only Track elements that have no namespace.
			nsMgr.AddNamespace("m", MessageNamespace)

			' A Nothing collection yields 0, and nothing is parsed.
			If TrackInfoCollection Is Nothing Then
				Return 0
			End If

			Dim nodeList As XmlNodeList
			Dim trackSettingListNode As XmlNode = Nothing
			Dim trackNode As XmlNode
			Dim trackInfo As CTrackInfo

			Try
				nodeList = doc.SelectNodes("//Track") 'Track情報取得
				For Each trackNode In nodeList
					trackInfo = New CTrackInfo()
					' Each node's OuterXml is deserialized on its own by SetTrackInfo. Its Boolean
					' result is ignored, so a Nothing result still adds an empty CTrackInfo.
					SetTrackInfo(trackNode.OuterXml, MessageNamespace, trackInfo)
					' A copy is added, so the collection does not share the working CTrackInfo.
					TrackInfoCollection.Add(trackInfo.Copy())
				Next
				' The return value is the number of Track nodes found. If an exception occurs
				' mid-loop, the method returns 0, yet the items added earlier remain in the
				' collection.
				Return nodeList.Count
			Catch ex As Exception
				trackSettingListNode = Nothing
				Return 0
			End Try
		End Function

		''' <summary>
		''' ユーザー情報の設定
		''' </summary>
		''' <param name="xmlMessage"></param>
		''' <param name="MessageNamespace"></param>
		''' <param name="UserInfo"></param>
		''' <returns></returns>
		Public Shared Function SetUserInfo(ByVal xmlMessage As String,
										   ByVal MessageNamespace As String,
										   ByRef UserInfo As CUserInfo) As Boolean

			' The whole xmlMessage must have CAuthUserSetting as its root. Deserialization errors
			' are not caught and propagate to the caller, and UserInfo must not be Nothing.
			Dim authUserSettingXmlSzr As New XmlSerializer(GetType(CAuthUserSetting))
			Dim authUserSettingObject As Object

			authUserSettingObject = authUserSettingXmlSzr.Deserialize(New StringReader(xmlMessage))

			' On success the setting is attached, and EditFlag is set to Modified whatever it was
			' before.
			If authUserSettingObject IsNot Nothing Then
				UserInfo.AuthUserSetting = DirectCast(authUserSettingObject, CAuthUserSetting)
				'デフォルトは登録扱い
				UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
				If UserInfo.AuthUserSetting.UserName IsNot Nothing AndAlso UserInfo.AuthUserSetting.UserName.Trim().Equals("") Then
				End If
				'パスワードがない場合は空文字
				If UserInfo.AuthUserSetting.Password Is Nothing Then
					' A missing Password element becomes an empty string, so later code can use
					' the value without a null check.
					UserInfo.AuthUserSetting.Password = ""
				End If
				Return True
			End If
			Return False

		End Function

		''' <summary>
		''' Xml文字列からTrackObjectを作成する
		''' </summary>
		''' <param name="xmlMessage"></param>
		''' <returns></returns>
		Public Shared Function SetTrackInfo(ByVal xmlMessage As String,
											ByVal MessageNamespace As String,
											ByRef TrackInfo As CTrackInfo) As Boolean

			' Deserializes the message as a CTrackSetting and marks the TrackInfo as Modified.
			' Errors propagate to the caller, and TrackInfo must not be Nothing.
			Dim trackSettingXmlSzr As New XmlSerializer(GetType(CTrackSetting))
			Dim trackSettingObject As Object

			trackSettingObject = trackSettingXmlSzr.Deserialize(New StringReader(xmlMessage))
			If trackSettingObject IsNot Nothing Then
				TrackInfo.TrackSetting = DirectCast(trackSettingObject, CTrackSetting)
				TrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified
				Return True
			End If
			Return False

		End Function

		''' <summary>
		''' 短縮のメッセージを取得する(Xml形式の文字列)
		''' </summary>
		''' <param name="target"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetAbbrMessage(ByVal target As CAbbr, ByVal MessageNamespace As String) As String
			Try
				' Any serialization exception is turned into an empty string, so callers must
				' treat "" as failure.
				Dim ret As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)
				Return ret
			Catch ex As Exception
				Return ""
			Finally
			End Try
		End Function

		'20140122 項目不足、レスポンスにエラー発生 Start
		''' <summary>
		''' 追加用の宛先情報を返す(Xml形式の文字列)
		''' </summary>
		''' <param name="abbr"></param>
		''' <returns></returns>
		Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As CAbbr,
																  ByVal MessageNamespace As String) As String
			' Works on a copy, so scalar edits never reach abbr. Every address and fax mode is
			' cleared, and then only the mode named by SendMode is restored.
			Dim result As String                             'OAMで使用するXML文字列
			Dim key As CAbbr = abbr.Copy()

			' Any Nothing member reached below, such as FaxConfiguration, throws and makes the
			' method return "".
			Try
				'抹消対象のSendModeに応じて作成
				key.SendConfiguration.AddressInfo.AbbrNo = Nothing
				key.SendConfiguration.AddressInfo.BoxMode = Nothing
				key.SendConfiguration.AddressInfo.EmailMode = Nothing
				key.SendConfiguration.AddressInfo.FaxMode = Nothing
				key.SendConfiguration.AddressInfo.FtpServerMode = Nothing
				key.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
				key.SendConfiguration.AddressInfo.IfaxMode = Nothing
				key.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
				key.SendConfiguration.AddressInfo.SipFaxMode = Nothing
				key.SendConfiguration.AddressInfo.SmbMode = Nothing
				key.SendConfiguration.AddressInfo.SmimeData = Nothing
				key.SendConfiguration.AddressInfo.WebDavMode = Nothing
				key.SendConfiguration.NotificationMode = Nothing
				key.SendConfiguration.EmailInfo = Nothing

				key.EnableCommunicationSetting = Nothing

				'BTFAX1-618
				key.FaxConfiguration.FaxCommonMode = Nothing
				key.FaxConfiguration.FaxSendMode = Nothing
				'FAX分のみコピーして再度設定する
				key.FaxConfiguration.IfaxMode = Nothing
				key.FaxConfiguration.NetworkFaxMode = Nothing
				'BTFAX1-618

				Select Case key.SendConfiguration.AddressInfo.SendMode
					' The Case labels are compared exactly, including letter case. A SendMode not
					' listed here leaves every mode Nothing, so only the common fields are
					' serialized.
					Case "Email"
						' The mode objects are assigned by reference from abbr, except the Ftp and
						' IPAddressFax modes, which are copied because their port is edited below.
						key.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
					Case "Smb"
						key.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
					Case "Box"
						key.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
					Case "Ifax"
						key.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
						'BTFAX1-618
						If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
							' The Ifax fax settings are copied with the capability flag forced to
							' True. This happens only when abbr has fax Ifax data.
							key.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
							If key.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
								key.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
							End If

							key.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
						End If
						'BTFAX1-618
					Case "Fax"
						key.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
						key.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
						'通信プロトコルがAutoの場合は通信回線を空白にする
						If key.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = True Then
							key.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
						End If
					Case "Ftp"
						key.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
						' A port of "0" is sent as "1", while any other value such as "21" is
						' kept. Because the mode was copied, abbr still holds "0".
						If key.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
							key.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
						End If
					Case "WebDav"
						key.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
					Case "SipFax"
						key.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
						' For SIP fax, the network and common fax settings are copied only when
						' abbr actually has them.
						If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
							key.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
						End If
						'BTFAX1-618
						If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
							key.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
						End If
						'BTFAX1-618
					Case "IPAddressFax"
						key.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
						' Port "0" is changed to "1" on the copy, as in the Ftp case.
						If key.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
							key.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
						End If
						If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
							key.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
						End If
						'BTFAX1-618
						If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
							key.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
						End If
						'BTFAX1-618
				End Select

				'BTFAX1-764
				If key.FaxConfiguration IsNot Nothing AndAlso
				   key.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso
				   key.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso
				   String.Empty.Equals(key.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
					' InOutSide is dropped only when Enable is exactly an empty string. An Enable
					' of Nothing fails the Equals check, so InOutSide is kept.
					key.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
				End If
				'BTFAX1-764

				With key.SendConfiguration.AddressInfo
					' With "Icon", IconID is kept and the photo fields are cleared. With "Photo",
					' every image field, ImageType included, is cleared. Any other value leaves
					' the fields unchanged.
					Select Case .ImageType
						Case "Icon"
							.PhotoData = Nothing
							.PhotoSize = Nothing
						Case "Photo"
							'登録の場合は作成するオブジェクトがあるため
							.ImageType = Nothing
							.PhotoData = Nothing
							.PhotoSize = Nothing
							.IconID = Nothing
					End Select
				End With

				' The serialized text is then patched by string edits, which match only the exact
				' tag spellings shown.
				result = CXmlSerializeUtility.GetSerializedXml(key, GetType(CAbbr), MessageNamespace)

				' An empty CertificationData tag is removed. If an empty CertSize tag also
				' appears, the text is passed to delTag with "SmimeSetting".
				result = result.Replace("<CertificationData />", "")
				If result.IndexOf("<CertSize />") > 0 Then
					result = delTag(result, "SmimeSetting")
				End If

				'読みこみだと無いのに削除（登録）だとエラー（postKey）212e :原稿枚数
				result = result.Replace("<NumberOfOriginal />", "")

				Return result
			Catch ex As Exception
				' The caller receives "" on any failure, for example when SendConfiguration or
				' FaxConfiguration is Nothing.
				Return ""
			Finally
			End Try
		End Function
		'20140122 項目不足、レスポンスにエラー発生 End


		''' <summary>
		''' グループ短縮のメッセージを取得する(Xml形式の文字列)
		''' </summary>
		''' <param name="GroupAbbr"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As CGroupAbbr, ByVal MessageNamespace As String) As String
			Dim result As String
			' The group is copied, so the serialization and text edits below never touch the
			' caller's object.
			Dim key As CGroupAbbr = GroupAbbr.Copy

			Try
				result = CXmlSerializeUtility.GetSerializedXml(key, GetType(CGroupAbbr), MessageNamespace)
				'20140214 例外であった方がわかりやすい(ソースも単純化) Start
				Dim xmlDoc As New XmlDocument()
				xmlDoc.LoadXml(result)
				Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
				nsMgr.AddNamespace("m", MessageNamespace)
				Try
					' ArraySize holds the count of all AbbrNo elements found and is inserted as
					' the first child of the first one's parent. With three AbbrNo elements,
					' "<ArraySize>3</ArraySize>" comes first.
					Dim placeList As XmlNodeList = xmlDoc.SelectNodes("//AbbrNo")
					If placeList.Count > 0 Then
						Dim placeListParent As XmlNode = placeList(0).ParentNode
						Dim placeListCount As XmlElement = xmlDoc.CreateElement("ArraySize")
						placeListCount.InnerText = placeList.Count.ToString()
						placeListParent.InsertBefore(placeListCount, placeListParent.FirstChild)
					End If
					' Only the inner content of the first GroupAbbr element is kept. If that
					' element is missing, the exception is swallowed and result stays the full
					' serialized text.
					result = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
				Catch ex As Exception
				End Try
				'20140214 例外であった方がわかりやすい(ソースも単純化) End

				result = result.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
				' An empty SendGroup has become "Scan". Next, every Monochrome Model across the
				' whole text becomes Color, and an empty IconID gets a fixed number.
				result = result.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
				result = result.Replace("<IconID />", "<IconID>8193</IconID>")

				'XmlSerialezerの仕様で出力されてしまう余計なタグを削除
				result = result.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
				result = result.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
				result = result.Replace("</GroupAbbr>", "")

				Return result
			Catch ex As Exception
				' Serialization failures give an empty string; failures from the XML edits are
				' handled by the inner Catch.
				Return ""
			Finally
			End Try
		End Function

	End Class
End Namespace
