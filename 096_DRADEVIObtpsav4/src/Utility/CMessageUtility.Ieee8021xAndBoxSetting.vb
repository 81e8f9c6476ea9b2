' Copies device settings between XML messages and settings objects, and writes delete-package
' files. The Set* readers parse xmlMessage into an XmlDocument and find their section with an
' unscoped // path. They return False when that section is missing, and otherwise copy each
' present text node into the caller's object. The Get* methods go the other way: two serialize one
' member of CDeviceNetworkSetting through CXmlSerializeUtility, and one builds the Box XML by
' hand. The Make*ForDelete methods each write a file with a file header, a data-type header, a
' column header, one record per selected entry and an @End line. They also fill htIDTable, which
' maps each record's 1-based row position to its entry number.
Imports System.Xml
Imports System.Text
Imports DataConvert
Imports CardPluginLibrary
Imports System.IO


Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine


Namespace Utility

	Partial Public Class CMessageUtility

		''' <summary>
		''' Xml内のUserAuthenticationSetting,CertificateVerificationSettingを読み込みクラスに設定する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <param name="DeviceNetworkSetting">DeviceNetworkSettingクラス</param>
		''' <returns>True/False</returns>
		''' <remarks></remarks>
		Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, _
																ByVal MessageNamespace As String, _
										 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
			' LoadXml runs before the Try, so a malformed or null xmlMessage raises an exception
			' to the caller instead of returning False. Only failures after parsing become False.
			' The other Set* methods follow the same pattern.
			Dim xmlDoc As New XmlDocument
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmanager As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmanager.AddNamespace("m", MessageNamespace)

			Dim xmlNode As XmlNode

			Try


				'CertificateVerificationSetting
				xmlNode = xmlDoc.SelectSingleNode("//CertificateVerificationSetting")
				' The section only has to exist somewhere in the message. Returning False here
				' leaves DeviceNetworkSetting exactly as the caller passed it.
				If xmlNode Is Nothing Then
					Return False
				End If

				' Enable is read without a null check, and it is the first value set. If it has no
				' text, the exception is caught and the call returns False before anything is
				' assigned. The path is scoped to CertificateVerificationSetting, so only its own
				' Enable is used.
				DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value


				' Each optional field is assigned only when its element has a text node. Absent or
				' empty elements keep the value already in the object, so the call merges into
				' existing settings rather than resetting them. Each text node is looked up twice:
				' once for the test and once for isNullStr.
				If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
				End If

				If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
				End If


				' These paths start at //Proxy and are not limited to
				' CertificateVerificationSetting. The first Proxy element anywhere in the message
				' supplies all five proxy values.
				If xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.proxy.ServerAddress = isNullStr(xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()"))
				End If

				If xmlDoc.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.proxy.PortNo = isNullStr(xmlDoc.SelectSingleNode("//Proxy/PortNo/text()"))
				End If

				If xmlDoc.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.proxy.UserName = isNullStr(xmlDoc.SelectSingleNode("//Proxy/UserName/text()"))
				End If

				If xmlDoc.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.proxy.Password = isNullStr(xmlDoc.SelectSingleNode("//Proxy/Password/text()"))
				End If

				If xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
					DeviceNetworkSetting.CertificateVerification.proxy.AddressNotUsed = isNullStr(xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
				End If


			Catch ex As Exception
				' Assignments made before the failing step stay in the object, so False does not
				' mean DeviceNetworkSetting is unchanged.
				xmlNode = Nothing
				Return False
			End Try

			' This line is reached only when the section was found and every present field was
			' assigned without an exception.
			Return True
		End Function


		''' <summary>
		''' CIeee8021xクラス→Xml変換
		''' </summary>
		''' <param name="target">変換元CDeviceNetworkSettingクラスオブジェクト</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <returns>成功するとXmlメッセージ</returns>
		''' <remarks></remarks>
		Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As CDeviceNetworkSetting, _
																 ByVal MessageNamespace As String) As String
			Try

				Dim resultXml As String
				' Only the Ieee8021x member of target is serialized, declared as type CIeee8021x,
				' using the given namespace. The rest of CDeviceNetworkSetting is not included.
				resultXml = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(CIeee8021x), MessageNamespace)

				Return resultXml

			Catch ex As Exception

			End Try

			' Any exception is swallowed and Nothing is returned, including one raised by a null
			' target. Callers must test the result for Nothing; no exception will reach them.
			Return Nothing

		End Function

		''' <summary>
		''' CCertificateVerificationクラス→Xml変換
		''' </summary>
		''' <param name="target">変換元CDeviceNetworkSettingクラスオブジェクト</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <returns>成功するとXmlメッセージ</returns>
		''' <remarks></remarks>
		Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As CDeviceNetworkSetting, _
																 ByVal MessageNamespace As String) As String
			Try

				Dim resultXml As String
				' Works the same way as the Ieee8021x version, but for the CertificateVerification
				' member typed as CCertificateVerification. Any failure likewise yields Nothing.
				resultXml = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(CCertificateVerification), MessageNamespace)

				Return resultXml

			Catch ex As Exception

			End Try

			Return Nothing

		End Function

		''' <summary>
		''' Xml内のBoxを読み込みクラスに設定する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <param name="Box">CBoxクラス</param>
		''' <returns>True/False</returns>
		''' <remarks></remarks>
		Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, _
		  ByVal MessageNamespace As String, _
  ByRef Box As CBox) As Boolean
			Dim xmlDoc As New XmlDocument
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmanager As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmanager.AddNamespace("m", MessageNamespace)

			Dim xmlNode As XmlNode

			Try

				'Box
				xmlNode = xmlDoc.SelectSingleNode("//Box")
				' Without a Box element the method returns False before any UsbList field is
				' touched.
				If xmlNode Is Nothing Then
					Return False
				End If

				'UsbList
				xmlNode = xmlDoc.SelectSingleNode("//UsbList/ScanToUsb")
				' The test here is on the element node, not its text node. An empty element such
				' as <ScanToUsb/> passes the test, and the text() lookup then hands isNullStr a
				' Nothing. What gets stored in that case depends on isNullStr.
				If xmlNode IsNot Nothing Then
					' The UsbList paths are not scoped under Box, so the first matching UsbList
					' anywhere in the message is used.
					Box.UsbList.ScanToUsb = isNullStr(xmlDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmanager))
				End If

				xmlNode = xmlDoc.SelectSingleNode("//UsbList/UsbPrint")
				If xmlNode IsNot Nothing Then
					Box.UsbList.UsbPrint = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbPrint/text()", nsmanager))
				End If

				xmlNode = xmlDoc.SelectSingleNode("//UsbList/UsbToBox")
				If xmlNode IsNot Nothing Then
					Box.UsbList.UsbToBox = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbToBox/text()", nsmanager))
				End If

				' Success returns from inside the Try.
				Return True

			Catch ex As Exception
				' After a caught exception, control runs past End Try to End Function, where
				' Visual Basic returns the Boolean default, False. Fields set before the error
				' keep their new values.
				xmlNode = Nothing
			End Try

		End Function

		''' <summary>
		''' Xml内の更新データを読み込みクラスに設定する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <param name="SystemConnection">CSystemConnectionクラス</param>
		''' <returns>True/False</returns>
		''' <remarks></remarks>
		Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, _
															   ByVal MessageNamespace As String, _
										ByRef SystemConnection As CSystemConnection) As Boolean
			Dim xmlDoc As New XmlDocument
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmanager As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmanager.AddNamespace("m", MessageNamespace)

			Dim xmlNode As XmlNode

			Try
				'SystemConnection
				xmlNode = xmlDoc.SelectSingleNode("//SystemConnection")
				If xmlNode Is Nothing Then
					' Returning False here leaves SystemConnection untouched.
					Return False
				End If

				' Only PrefixSuffix and MobilePrint are read. Any other children are ignored, and
				' a missing or empty element keeps the object's current value.
				If xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
					SystemConnection.PrefixSuffix = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
				End If

				If xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
					SystemConnection.MobilePrint = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
				End If


			Catch ex As Exception
				xmlNode = Nothing
				Return False
			End Try

			Return True
		End Function

		''' <summary>
		''' Xml内の更新データを読み込みクラスに設定する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <param name="Bmlinks">CBmlinksSettingクラス</param>
		''' <returns>True/False</returns>
		''' <remarks></remarks>
		Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, _
															   ByVal MessageNamespace As String, _
										ByRef Bmlinks As CBmlinksSetting) As Boolean
			Dim xmlDoc As New XmlDocument
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmanager As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmanager.AddNamespace("m", MessageNamespace)

			Dim xmlNode As XmlNode

			Try

				xmlNode = xmlDoc.SelectSingleNode("//BmlinksSetting")
				' Without a BmlinksSetting element nothing is copied and the result is False.
				If xmlNode Is Nothing Then
					Return False
				End If

				' Each of the twelve scalar fields follows the copy-if-text rule, so a partial
				' message updates only the fields it carries.
				If xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
					Bmlinks.EnableBmlinks = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
					Bmlinks.EnablePrintSsl = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
					Bmlinks.SoapPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
					Bmlinks.TiffPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
					Bmlinks.SoapSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
					Bmlinks.TiffSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
					Bmlinks.ClientRequestTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
					Bmlinks.ClientResponseTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
					Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
					Bmlinks.PrintServiceName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
					Bmlinks.FriendlyName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
				End If
				If xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
					Bmlinks.EnableNotification = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
				End If

				' This block runs whenever a SetupInfo element exists anywhere in the message, not
				' only under BmlinksSetting. Its six location fields follow the same copy-if-text
				' rule.
				xmlNode = xmlDoc.SelectSingleNode("//SetupInfo")
				If xmlNode IsNot Nothing Then
					If xmlDoc.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
						Bmlinks.SetupInfo.Country = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Country/text()"))
					End If
					If xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
						Bmlinks.SetupInfo.Organization = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()"))
					End If
					If xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
						Bmlinks.SetupInfo.Branch = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()"))
					End If
					If xmlDoc.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
						Bmlinks.SetupInfo.Building = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Building/text()"))
					End If
					If xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
						Bmlinks.SetupInfo.Floor = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()"))
					End If
					If xmlDoc.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
						Bmlinks.SetupInfo.Block = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Block/text()"))
					End If
				End If


			Catch ex As Exception
				xmlNode = Nothing
				' An exception in the SetupInfo block still leaves the scalar fields already
				' copied above.
				Return False
			End Try

			Return True
		End Function


		''' <summary>
		''' Xml内の更新データを読み込みクラスに設定する
		''' </summary>
		''' <param name="xmlMessage">Xmlメッセージ</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <param name="Ssdp">CSsdpSettingクラス</param>
		''' <returns>True/False</returns>
		''' <remarks></remarks>
		Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
		ByVal MessageNamespace As String, _
		ByRef Ssdp As CSsdpSetting) As Boolean
			Dim xmlDoc As New XmlDocument
			xmlDoc.LoadXml(xmlMessage)
			Dim nsmanager As New XmlNamespaceManager(xmlDoc.NameTable)
			nsmanager.AddNamespace("m", MessageNamespace)

			Dim xmlNode As XmlNode

			Try

				xmlNode = xmlDoc.SelectSingleNode("//SsdpSetting")
				' Without an SsdpSetting element the method returns False and Ssdp is unchanged.
				If xmlNode Is Nothing Then
					Return False
				End If

				' Only EnableSsdp and MulticastTtlValue are read. A missing or empty one keeps its
				' current value.
				If xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
					Ssdp.EnableSsdp = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
				End If
				If xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
					Ssdp.MulticastTtlValue = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
				End If

			Catch ex As Exception
				xmlNode = Nothing
				Return False
			End Try

			Return True
		End Function


		''' <summary>
		''' CBoxクラス→Xml変換
		''' </summary>
		''' <param name="Box">CBoxクラス</param>
		''' <param name="MessageNamespace">ネームスペース</param>
		''' <returns>Xmlメッセージ</returns>
		''' <remarks></remarks>
		Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As CBox, ByVal MessageNamespace As String) As String
			' The message is built by string concatenation in a fixed order: Box, UsbList, then
			' ScanToUsb, UsbPrint and UsbToBox. These are the element names SetBoxPermanentSetting
			' reads, so that method can read this output back. There is no Try, so a null Box or
			' UsbList raises an exception to the caller.
			Dim sb As New StringBuilder

			sb.Append("<Box><UsbList>")
			' Each value passes through ToSafeHtml before it is placed between its tags.
			sb.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
			sb.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
			sb.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
			sb.Append("</UsbList></Box>")

			Return sb.ToString()

		End Function

		''' <summary>
		''' 配布パッケージ用に一般データを作成する(削除用)
		''' </summary>
		''' <param name="OapMajor">ファームのメジャーVer.</param>
		''' <param name="OapMinor">ファームのマイナーVer.</param>
		''' <param name="productName">製品名</param>
		''' <param name="fileName">作成するファイル名</param>
		''' <param name="oAbbrCollection">一般データコレクションオブジェクト</param>
		''' <param name="htIDTable">行IDキー - データIDの一覧を作成するためのハッシュテーブル</param>
		''' <returns>成否</returns>
		''' <remarks></remarks>
		Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, _
													 ByVal OapMinor As String, _
													 ByVal productName As String, _
													 ByVal fileName As String, _
													 ByVal oAbbrCollection As CAbbrCollection, _
													 ByRef htIDTable As Hashtable) As Boolean

			Dim dFile As FileHeader
			Dim dData As DataHeader
			Dim sw As StreamWriter = Nothing
			Dim cIndex As Integer = 0

			Try

				' The headers are built before htIDTable is replaced. If a header constructor
				' throws, the caller's original htIDTable is left as passed.
				dFile = New FileHeader(OapMajor, OapMinor, productName)
				dData = New DataHeader(CCommon.DataTypeEnum.Abbr)

				' The caller's table is replaced before the file is opened. On a later failure the
				' caller receives this new, partly filled table.
				htIDTable = New Hashtable

				'ファイルを開く
				sw = New StreamWriter(fileName, False)

				' The StreamWriter was opened with append set to False, so an existing file is
				' overwritten. The line order is fixed: file header, data-type header, CAbbr
				' column header, records, then the terminator.
				sw.WriteLine(dFile.GetLine())
				sw.WriteLine(dData.GetLine())
				sw.WriteLine(CAbbr.GetPackageHeader())

				For Each abbr As CAbbr In oAbbrCollection
					' Only entries flagged Deleted are written. All other entries are skipped and
					' take no row number.
					If abbr.EditFlag = EEditFlag.Deleted Then

						sw.WriteLine(normalizedForPackageData(abbr.GetPackageDataRecord()))
						' cIndex is incremented before it is used, so keys start at 1 and follow
						' the order of the data records after the three header lines. For example,
						' if the second and fourth entries are Deleted, htIDTable becomes 1 mapped
						' to the second entry's AbbrNo and 2 mapped to the fourth's.
						cIndex += 1

						htIDTable(cIndex) = abbr.AbbrNo()
					End If
				Next

				' @End is written even when no entry is Deleted. That gives a file of headers plus
				' the terminator, with an empty htIDTable.
				sw.WriteLine("@End")

				' Returning inside the Try still runs the Finally block, which closes the writer
				' so buffered lines reach the file before the caller sees True.
				Return True

			Catch ex As Exception
				' A partly written file is left on disk; it is only closed, not removed.
				Return False
			Finally
				If sw IsNot Nothing Then

					Try
						' Errors from Close are discarded so they cannot replace the method's
						' return value.
						sw.Close()
					Catch ex2 As Exception
						'握り潰す
					End Try

					sw = Nothing

				End If
			End Try

		End Function


		''' <summary>
		''' 配布パッケージ用に短縮グループデータを作成する(削除用)
		''' </summary>
		''' <param name="OapMajor">ファームのメジャーVer.</param>
		''' <param name="OapMinor">ファームのマイナーVer.</param>
		''' <param name="inProductName">製品名</param>
		''' <param name="fileName">作成するファイル名</param>
		''' <param name="oGroupAbbrCollection">短縮グループデータコレクションオブジェクト</param>
		''' <param name="htIDTable">行IDキー - データIDの一覧を作成するためのハッシュテーブル</param>
		''' <returns>成否</returns>
		''' <remarks></remarks>
		Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, _
													 ByVal OapMinor As String, _
													 ByVal inProductName As String, _
													 ByVal fileName As String, _
													 ByVal oGroupAbbrCollection As CGroupAbbrCollection, _
													 ByRef htIDTable As Hashtable) As Boolean

			Dim dFile As FileHeader
			Dim dData As DataHeader
			Dim sw As StreamWriter = Nothing
			Dim cIndex As Integer = 0


			Try

				dFile = New FileHeader(OapMajor, OapMinor, inProductName)
				' Same layout as the abbreviation delete file, but tagged with the GroupAbbr data
				' type and using the CGroupAbbr column header.
				dData = New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

				htIDTable = New Hashtable

				'ファイルを開く
				sw = New StreamWriter(fileName, False)

				sw.WriteLine(dFile.GetLine())
				sw.WriteLine(dData.GetLine())
				sw.WriteLine(CGroupAbbr.GetPackageHeader())

				For Each groupAbbr As CGroupAbbr In oGroupAbbrCollection
					' Only Deleted group entries are written, and each takes the next 1-based row
					' key.
					If groupAbbr.EditFlag = EEditFlag.Deleted Then

						sw.WriteLine(normalizedForPackageData(groupAbbr.GetPackageDataRecord()))
						cIndex += 1

						' Each row key maps to the group's GroupAbbrNo, so the caller can match
						' row positions back to groups.
						htIDTable(cIndex) = groupAbbr.GroupAbbrNo
					End If
				Next

				sw.WriteLine("@End")

				Return True

			Catch ex As Exception
				Return False
			Finally
				If sw IsNot Nothing Then

					Try
						sw.Close()
					Catch ex2 As Exception
						'握り潰す
					End Try

					sw = Nothing

				End If
			End Try

		End Function

		''' <summary>
		''' 配布パッケージ用にプログラムキーデータを作成する(削除用)
		''' </summary>
		''' <param name="OapMajor">ファームのメジャーVer.</param>
		''' <param name="OapMinor">ファームのマイナーVer.</param>
		''' <param name="inProductName">製品名</param>
		''' <param name="fileName">作成するファイル名</param>
		''' <param name="oProgramKeyCollection">プログラムキーデータコレクションオブジェクト</param>
		''' <param name="htIDTable">行IDキー - データIDの一覧を作成するためのハッシュテーブル</param>
		''' <returns>成否</returns>
		''' <remarks></remarks>
		Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, _
												 ByVal OapMinor As String, _
												 ByVal inProductName As String, _
												 ByVal fileName As String, _
												 ByVal oProgramKeyCollection As CProgramKeyCollection, _
												 ByRef htIDTable As Hashtable) As Boolean

			Dim dFile As FileHeader
			Dim dData As DataHeader
			Dim sw As StreamWriter = Nothing
			Dim cIndex As Integer = 0


			Try

				dFile = New FileHeader(OapMajor, OapMinor, inProductName)
				' Same layout again, tagged with the ProgramKey data type and using the
				' CProgramKey column header.
				dData = New DataHeader(CCommon.DataTypeEnum.ProgramKey)

				htIDTable = New Hashtable

				'ファイルを開く
				sw = New StreamWriter(fileName, False)

				sw.WriteLine(dFile.GetLine())
				sw.WriteLine(dData.GetLine())
				sw.WriteLine(CProgramKey.GetPackageHeader())

				For Each programKey As CProgramKey In oProgramKeyCollection
					If programKey.EditFlag = EEditFlag.Deleted Then

						sw.WriteLine(normalizedForPackageData(programKey.GetPackageDataRecord()))
						cIndex += 1

						' Each row key maps to the program key's KeyNo, in the order the Deleted
						' keys are met in the collection.
						htIDTable(cIndex) = programKey.KeyNo
					End If
				Next

				sw.WriteLine("@End")

				Return True

			Catch ex As Exception
				Return False
			Finally
				If sw IsNot Nothing Then

					Try
						sw.Close()
					Catch ex2 As Exception
						'握り潰す
					End Try

					sw = Nothing

				End If
			End Try

		End Function

		''' <summary>
		''' 配布パッケージ用に一般アドレス帳SMIME情報データを作成する(削除用)
		''' </summary>
		''' <param name="OapMajor">ファームのメジャーVer.</param>
		''' <param name="OapMinor">ファームのマイナーVer.</param>
		''' <param name="inProductName">製品名</param>
		''' <param name="fileName">作成するファイル名</param>
		''' <param name="SMimeList">一括変換データコレクションオブジェクト</param>
		''' <param name="oAbbrCollection">一般データコレクションオブジェクト</param>
		''' <param name="htIDTable">行IDキー - データIDの一覧を作成するためのハッシュテーブル</param>
		''' <returns>成否</returns>
		''' <remarks></remarks>
		Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
													 ByVal OapMinor As String, _
													 ByVal inProductName As String, _
													 ByVal fileName As String, _
													 ByVal SMimeList As CSMimeSettingList, _
													 ByVal oAbbrCollection As CAbbrCollection, _
													 ByRef htIDTable As Hashtable) As Boolean

			Dim dFile As FileHeader
			Dim dData As DataHeader
			Dim sw As StreamWriter = Nothing
			Dim cIndex As Integer = 0

			Try

				dFile = New FileHeader(OapMajor, OapMinor, inProductName)
				dData = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

				htIDTable = New Hashtable

				'ファイルを開く
				sw = New StreamWriter(fileName, False)


				sw.WriteLine(dFile.GetLine())
				sw.WriteLine(dData.GetLine())
				' This file uses the S/MIME column header and S/MIME records of CAbbr, not the
				' regular ones.
				sw.WriteLine(CAbbr.GetSmimePackageHeader())

				Dim oAbbr As CAbbr
				Dim strUID As String = ""
				Dim cnt_AddressNo As Integer = 0

				' Rows follow the order of SMimeList, not of oAbbrCollection, and no EditFlag is
				' checked here. Every listed entry that resolves is written.
				For i As Integer = 0 To SMimeList.Count - 1

					' Only entries whose AddressType is exactly "Abbr" are considered. The
					' comparison is case-sensitive, so "abbr" is skipped.
					If SMimeList(i).AddressType = "Abbr" Then
						oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)

						' An AddressNo with no match in oAbbrCollection is skipped without using a
						' row number, so keys stay contiguous. If SMimeList names the same number
						' twice, that record is written twice under two keys.
						If oAbbr IsNot Nothing Then
							sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
							cIndex += 1

							htIDTable(cIndex) = oAbbr.AbbrNo

						End If
					End If
				Next
				' The terminator is written even when no entry matched.
				sw.WriteLine("@End")

				Return True


			Catch ex As Exception
				Return False
			Finally
				If sw IsNot Nothing Then

					Try
						sw.Close()
					Catch ex2 As Exception
						'握り潰す
					End Try

					sw = Nothing

				End If
			End Try

		End Function
		''' <summary>
		''' 配布パッケージ用にプログラムキーSMIME情報データを作成する(削除用)
		''' </summary>
		''' <param name="OapMajor">ファームのメジャーVer.</param>
		''' <param name="OapMinor">ファームのマイナーVer.</param>
		''' <param name="inProductName">製品名</param>
		''' <param name="fileName">作成するファイル名</param>
		''' <param name="SMimeList">一括変換データコレクションオブジェクト</param>
		''' <param name="oProgramKeyCollection">プログラムキーデータコレクションオブジェクト</param>
		''' <param name="htIDTable">行IDキー - データIDの一覧を作成するためのハッシュテーブル</param>
		''' <returns>成否</returns>
		''' <remarks></remarks>
		Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
													 ByVal OapMinor As String, _
													 ByVal inProductName As String, _
													 ByVal fileName As String, _
													 ByVal SMimeList As CSMimeSettingList, _
													 ByVal oProgramKeyCollection As CProgramKeyCollection, _
													 ByRef htIDTable As Hashtable) As Boolean

			Dim dFile As FileHeader
			Dim dData As DataHeader
			Dim sw As StreamWriter = Nothing
			Dim cIndex As Integer = 0

			Try

				dFile = New FileHeader(OapMajor, OapMinor, inProductName)
				dData = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

				htIDTable = New Hashtable

				'ファイルを開く
				sw = New StreamWriter(fileName, False)


				sw.WriteLine(dFile.GetLine())
				sw.WriteLine(dData.GetLine())
				' Column header and records come from the S/MIME variants of CProgramKey.
				sw.WriteLine(CProgramKey.GetSmimePackageHeader())

				Dim oProgramKey As CProgramKey
				Dim strUID As String = ""
				Dim cnt_AddressNo As Integer = 0

				For i As Integer = 0 To SMimeList.Count - 1

					' Unlike the Abbr variant, this match ignores case because both sides are
					' upper-cased, so "ProgramKey" and "programkey" both match. A null AddressType
					' throws, and the method returns False.
					If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
						oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)

						' A KeyNo not found in oProgramKeyCollection is skipped without taking a
						' row number. A repeated number in SMimeList is written again under a new
						' key.
						If oProgramKey IsNot Nothing Then
							sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
							cIndex += 1

							htIDTable(cIndex) = oProgramKey.KeyNo

						End If
					End If
				Next
				' The file ends with @End whether or not any program key matched.
				sw.WriteLine("@End")

				Return True


			Catch ex As Exception
				Return False
			Finally
				If sw IsNot Nothing Then

					Try
						sw.Close()
					Catch ex2 As Exception
						'握り潰す
					End Try

					sw = Nothing

				End If
			End Try

		End Function
	End Class

End Namespace
