' Parses XML reply messages from a device into the SDK's data objects. Each Shared function loads
' its own XmlDocument from the message string, picks elements with XPath queries that search the
' whole document, and writes what it finds into a caller-supplied object passed ByRef. No state is
' shared between the functions, so they can be called in any order. Counter lists go into an
' existing CTrackInfoCollection, audit-log text is returned as a string, general device fields,
' firmware versions and sensor color space are copied field by field, and whole network-setting
' sections are rebuilt through XmlSerializer. Results report success as a Boolean, a count or an
' empty string, though a failure can leave fields already written in place.
Imports System.Xml.XPath
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network

Namespace Utility
	Partial Public Class CMessageUtility
		'----------------------------------------------------------------
		' メソッド名	: SetTrackCounter
		' 機能概要 	: 履歴回数情報と回数情報をパースしてCTrackInfoCollectionへ設定する
		' 返り値	   	: Integer
		'----------------------------------------------------------------

		Public Shared Function SetTrackCounter(xmlMessage As String, _
												 MessageNamespace As String, ByRef trackLst As CTrackInfoCollection, htTrackList As Hashtable) As Integer

			' LoadXml runs before the Try, so a message that is not well-formed XML throws to the
			' caller instead of returning 0; the other functions here parse the same way.
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			' Only the TrackID query below passes this namespace manager, and it uses an
			' unprefixed name like every other query in this file.
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnoteList As System.Xml.XmlNodeList
			Dim xnote As System.Xml.XmlNode
			Dim xPath As String
			Dim index As Integer
			Dim matchNumList As Integer
			Dim currentTrack As String
			Dim iTrack As Integer
			Dim btrack As Boolean

			Try
				' The descendant search finds a TrackCounterList at any depth; with none, 0 is
				' returned and trackLst is left untouched.
				xnote = xdoc.SelectSingleNode("//TrackCounterList")
				If xnote Is Nothing Then
					' 回数情報リストがなかったら終了
					Return 0
				End If
				index = 0

				' This collects the TrackCounter children of every TrackCounterList in the
				' document, in document order, so several lists are processed as one sequence.
				xnoteList = xdoc.SelectNodes("//TrackCounterList/TrackCounter")
				'回数情報を取得してCTrackInfoCollectionへ格納する
				For Each xtrackCounter As System.Xml.XmlNode In xnoteList

					' TrackCounter
					xPath = "TrackID/text()"
					' The path is relative, so xtrackCounter reads only its own TrackID. A TrackCounter
					' without TrackID text gives "" and is skipped.
					currentTrack = If(xtrackCounter.SelectSingleNode(xPath, nsmgr) Is Nothing, "", xtrackCounter.SelectSingleNode(xPath, nsmgr).Value)

					btrack = False
					' htTrackList maps a TrackID string to a position in trackLst. A TrackID
					' absent from the table, including the empty one, changes no track but still
					' counts toward the return value.
					btrack = htTrackList.Contains(currentTrack)

					If btrack Then
						' The stored value must convert to Integer; for example an entry "T1" -> 2
						' selects trackLst.Item(2). A value that cannot convert throws, and the
						' method returns 0 with earlier tracks already updated.
						iTrack = CType(htTrackList.Item(currentTrack), Integer)

						' 現在値と合致する履歴回数情報がある場合
						With trackLst.Item(iTrack).TrackCounter
							Dim typeCounter As CTypeCounter

							' Each list is replaced only when its element is present; if this
							' TrackCounter has no TotalCounterList, the track keeps its previous
							' collection.
							xnote = xtrackCounter.SelectSingleNode("TotalCounterList")
							If xnote IsNot Nothing Then
								.TotalCounterList = Nothing
								.TotalCounterList = New CTypeCounterCollection
								' The list is taken from the current TrackCounter. The Copy, Print, ScanFax
								' and OtherTrack lists below follow the same rule.
								xnote = xnote

								Dim typeCounterIndex As Integer = 0
								' Iterating an XmlNode walks its child nodes. A child without a
								' Type element, such as a comment, is skipped, so only Type/Count
								' pairs become CTypeCounter entries, in document order.
								For Each xTotalCounterList As System.Xml.XmlNode In xnote

									If xTotalCounterList.SelectSingleNode("Type") Is Nothing Then
									Else
										typeCounter = New CTypeCounter
										typeCounter.CounterType = xTotalCounterList.SelectSingleNode("Type").InnerText
										' Count is read without a null check: an entry with Type
										' but no Count throws, and the method returns 0 while the
										' lists filled so far stay in place.
										typeCounter.Count = xTotalCounterList.SelectSingleNode("Count").InnerText
										.TotalCounterList.Add(typeCounter)
										typeCounterIndex = typeCounterIndex + 1
									End If
								Next
							End If

							xnote = xtrackCounter.SelectSingleNode("CopyCounterList")
							If xnote IsNot Nothing Then
								.CopyCounterList = Nothing
								' A CopyCounterList element that is present but empty still
								' produces an empty collection, which clears the earlier copy
								' counters of this track.
								.CopyCounterList = New CTypeCounterCollection
								xnote = xnote

								Dim typeCounterIndex As Integer = 0
								For Each xCopyCounterList As System.Xml.XmlNode In xnote

									If xCopyCounterList.SelectSingleNode("Type") Is Nothing Then
									Else
										typeCounter = New CTypeCounter
										typeCounter.CounterType = xCopyCounterList.SelectSingleNode("Type").InnerText
										typeCounter.Count = xCopyCounterList.SelectSingleNode("Count").InnerText
										.CopyCounterList.Add(typeCounter)
										typeCounterIndex = typeCounterIndex + 1
									End If
								Next
							End If
							' Print counters use the same replace-when-present and
							' skip-without-Type rules as the total and copy lists.
							xnote = xtrackCounter.SelectSingleNode("PrintCounterList")
							If xnote IsNot Nothing Then
								.PrintCounterList = Nothing
								.PrintCounterList = New CTypeCounterCollection
								xnote = xnote

								Dim typeCounterIndex As Integer = 0
								For Each xPrintCounterList As System.Xml.XmlNode In xnote

									If xPrintCounterList.SelectSingleNode("Type") Is Nothing Then
									Else
										typeCounter = New CTypeCounter
										typeCounter.CounterType = xPrintCounterList.SelectSingleNode("Type").InnerText
										typeCounter.Count = xPrintCounterList.SelectSingleNode("Count").InnerText
										.PrintCounterList.Add(typeCounter)
										typeCounterIndex = typeCounterIndex + 1
									End If
								Next
							End If

							' ScanFax counters follow the same rules, so an empty
							' ScanFaxCounterList also leaves an empty collection.
							xnote = xtrackCounter.SelectSingleNode("ScanFaxCounterList")
							If xnote IsNot Nothing Then
								.ScanFaxCounterList = Nothing
								.ScanFaxCounterList = New CTypeCounterCollection
								xnote = xnote

								Dim typeCounterIndex As Integer = 0
								For Each xScanFaxCounterList As System.Xml.XmlNode In xnote

									If xScanFaxCounterList.SelectSingleNode("Type") Is Nothing Then
									Else
										typeCounter = New CTypeCounter
										typeCounter.CounterType = xScanFaxCounterList.SelectSingleNode("Type").InnerText
										typeCounter.Count = xScanFaxCounterList.SelectSingleNode("Count").InnerText
										.ScanFaxCounterList.Add(typeCounter)
										typeCounterIndex = typeCounterIndex + 1
									End If
								Next
							End If
							' The two rates are written into the existing TotalCounterData object
							' one field at a time; each is set only when its element exists, and
							' an empty element sets an empty string.
							xnote = xtrackCounter.SelectSingleNode("TotalCounterData/Nin1TotalRate")
							If xnote IsNot Nothing Then
								.TotalCounterData.Nin1TotalRate = xnote.InnerText
							End If
							xnote = xtrackCounter.SelectSingleNode("TotalCounterData/DuplexTotalRate")
							If xnote IsNot Nothing Then
								.TotalCounterData.DuplexTotalRate = xnote.InnerText
							End If
							' その他TrackID
							xnote = xtrackCounter.SelectSingleNode("OtherTrackCounterList")
							' OtherTrackCounterList is rebuilt like the counter lists above, only
							' when its element is present.
							If xnote IsNot Nothing Then
								.OtherTrackCounterList = Nothing
								.OtherTrackCounterList = New CTypeCounterCollection
								xnote = xnote

								Dim typeCounterIndex As Integer = 0
								For Each xOtherTrackCounterList As System.Xml.XmlNode In xnote

									If xOtherTrackCounterList.SelectSingleNode("Type") Is Nothing Then
									Else
										typeCounter = New CTypeCounter
										typeCounter.CounterType = xOtherTrackCounterList.SelectSingleNode("Type").InnerText
										typeCounter.Count = xOtherTrackCounterList.SelectSingleNode("Count").InnerText
										.OtherTrackCounterList.Add(typeCounter)
										typeCounterIndex = typeCounterIndex + 1
									End If
								Next
							End If
						End With
					End If
					' This advances for every TrackCounter, matched or not, because index is the
					' position used to pick this counter's TrackID out of the document-wide node list.
					index = index + 1
				Next

				' The result is the number of TrackCounter nodes seen, matched or not; for example
				' three TrackCounter elements with one known TrackID return 3.
				matchNumList = xnoteList.Count

			Catch ex As Exception
				xnote = Nothing
				' Any exception jumps to ErrorHandle and returns 0, but tracks updated before the
				' failure keep their new values, so 0 does not mean nothing changed.
				GoTo ErrorHandle
			End Try
			Return matchNumList
ErrorHandle:
			Return 0
		End Function

		''' <summary>
		''' String of getting log status from xml.
		''' </summary>
		''' <param name="xmlMessage"></param>
		''' <param name="MessageNamespace"></param>
		Public Shared Function GetLosStatus(xmlMessage As String, _
										 MessageNamespace As String) As String


			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Dim ret As String

			Try
				' Takes the first text node of the first AuditLog element anywhere in the
				' document. A missing AuditLog, or one with no text, gives Nothing here; the
				' exception on .Value is caught and the caller gets an empty string.
				xnote = xdoc.SelectSingleNode("//AuditLog/text()")
				ret = xnote.Value
			Catch ex As Exception
				xnote = Nothing
				ret = ""
			End Try
			Return ret

		End Function

		''' <summary>
		''' Setting Market Area
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceGeneralInfo">Device General Information</param>
		Public Shared Function SetMarketArea(xmlMessage As String, _
											 MessageNamespace As String, _
											 ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Try
				' MarketArea is required; without it False is returned and DeviceGeneralInfo is
				' unchanged.
				xnote = xdoc.SelectSingleNode("//MarketArea")
				If xnote Is Nothing Then
					Return False
				End If

				' An empty MarketArea element has no text node, so .Value throws; the Catch
				' swallows it and the function ends without a Return, giving the Boolean default
				' False.
				DeviceGeneralInfo.MarketArea = xdoc.SelectSingleNode("//MarketArea/text()").Value
				' MarketArea2 is also required, but when it is absent False comes back after
				' MarketArea has already been written.
				xnote = xdoc.SelectSingleNode("//MarketArea2")
				If xnote Is Nothing Then
					Return False
				End If

				DeviceGeneralInfo.MarketArea2 = xdoc.SelectSingleNode("//MarketArea2/text()").Value
				xnote = xdoc.SelectSingleNode("//FaxMarketArea")
				If xnote Is Nothing Then
					' Without a FaxMarketArea element the field is set to "JP" rather than left
					' unchanged.
					DeviceGeneralInfo.FaxMarketArea = "JP"
				Else
					DeviceGeneralInfo.FaxMarketArea = xdoc.SelectSingleNode("//FaxMarketArea/text()").Value
				End If

				' Type8K, Type16K and Fls are optional: when absent, the existing values on
				' DeviceGeneralInfo are kept.
				xnote = xdoc.SelectSingleNode("//Type8K")
				If xnote Is Nothing Then
				Else
					DeviceGeneralInfo.Type8K = xdoc.SelectSingleNode("//Type8K/text()").Value
				End If
				xnote = xdoc.SelectSingleNode("//Type16K")
				If xnote Is Nothing Then
				Else
					DeviceGeneralInfo.Type16K = xdoc.SelectSingleNode("//Type16K/text()").Value
				End If
				'#1057 FLS
				xnote = xdoc.SelectSingleNode("//Fls")
				If xnote Is Nothing Then
				Else
					DeviceGeneralInfo.Fls = xdoc.SelectSingleNode("//Fls/text()").Value
				End If

				' True means both market areas were read; the optional fields may or may not have
				' been updated.
				Return True
			Catch ex As Exception
				xnote = Nothing
			End Try

		End Function


		''' <summary>
		''' Setting Product Name
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceGeneralInfo">Device General Information</param>
		Public Shared Function SetProductName(xmlMessage As String, _
							ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Dim ser As System.Xml.Serialization.XmlSerializer
			Dim obj As Object
			Try
				' Required fields are checked in the order ProductName, ProductID, Oem,
				' ExternalIfMode, SerialNumber; the first missing one returns False, leaving the
				' ones before it written.
				xnote = xdoc.SelectSingleNode("//ProductName")
				If xnote Is Nothing Then
					Return False
				End If
				DeviceGeneralInfo.ProductName = xdoc.SelectSingleNode("//ProductName/text()").Value
				xnote = xdoc.SelectSingleNode("//ProductID")
				If xnote Is Nothing Then
					Return False
				End If
				DeviceGeneralInfo.ProductID = xdoc.SelectSingleNode("//ProductID/text()").Value
				' #1308対応 追加
				xnote = xdoc.SelectSingleNode("//DeviceID")
				' DeviceID is optional: when absent the old value stays, and an empty element sets
				' an empty string instead of throwing as an empty required field would.
				If xnote IsNot Nothing Then
					If xdoc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
						DeviceGeneralInfo.DeviceID = ""
					Else
						DeviceGeneralInfo.DeviceID = xdoc.SelectSingleNode("//DeviceID/text()").Value
					End If
				End If
				' #1308ここまで

				xnote = xdoc.SelectSingleNode("//Oem")
				If xnote Is Nothing Then
					Return False
				End If
				DeviceGeneralInfo.Oem = xdoc.SelectSingleNode("//Oem/text()").Value
				xnote = xdoc.SelectSingleNode("//ExternalIfMode")
				If xnote Is Nothing Then
					Return False
				End If
				DeviceGeneralInfo.ExternalIfMode = xdoc.SelectSingleNode("//ExternalIfMode/text()").Value
				xnote = xdoc.SelectSingleNode("//SerialNumber")
				If xnote Is Nothing Then
					Return False
				End If
				DeviceGeneralInfo.SerialNumber = xdoc.SelectSingleNode("//SerialNumber/text()").Value

				' The inner Try covers contacts and time, so a failure here returns False after
				' all required identity fields are already set.
				Try
					xnote = xdoc.SelectSingleNode("//GeneralContact")
					If xnote IsNot Nothing Then
						' XmlSerializer rebuilds the whole CGeneralContact from the element's
						' outer XML, replacing the previous object rather than merging into it; if
						' the element name does not match the type's XML root, Deserialize throws.
						ser = New System.Xml.Serialization.XmlSerializer(GetType(CGeneralContact))
						obj = ser.Deserialize(New System.IO.StringReader(xnote.OuterXml))
						DeviceGeneralInfo.GeneralContact = DirectCast(obj, CGeneralContact)

					End If
					xnote = xdoc.SelectSingleNode("//UserContact")
					If xnote IsNot Nothing Then
						' The user contact is replaced as a whole object in the same way.
						ser = New System.Xml.Serialization.XmlSerializer(GetType(CUserContanct))
						obj = ser.Deserialize(New System.IO.StringReader(xnote.OuterXml))
						DeviceGeneralInfo.UserContanct = DirectCast(obj, CUserContanct)

					End If
					xnote = xdoc.SelectSingleNode("//Time")
					If xnote IsNot Nothing Then
						' Once a Time element exists, all six date and time parts are required; a
						' missing or empty one throws and False is returned with the earlier parts
						' already set. These paths match under any Time element, not only the one
						' found above.
						DeviceGeneralInfo.Time.Hour = xdoc.SelectSingleNode("//Time/Hour/text()").Value
						DeviceGeneralInfo.Time.Minute = xdoc.SelectSingleNode("//Time/Minute/text()").Value
						DeviceGeneralInfo.Time.Second = xdoc.SelectSingleNode("//Time/Second/text()").Value
						DeviceGeneralInfo.Time.Year = xdoc.SelectSingleNode("//Time/Year/text()").Value
						DeviceGeneralInfo.Time.Month = xdoc.SelectSingleNode("//Time/Month/text()").Value
						DeviceGeneralInfo.Time.Day = xdoc.SelectSingleNode("//Time/Day/text()").Value
						' The TimeZone2 parts are optional and each is copied only when it has a
						' text node.
						xnote = xdoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
						If xnote IsNot Nothing Then
							DeviceGeneralInfo.Time.TimeZone2.GmtDirection = xnote.Value
						End If
						xnote = xdoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
						If xnote IsNot Nothing Then
							DeviceGeneralInfo.Time.TimeZone2.Hour = xnote.Value
						End If
						xnote = xdoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
						If xnote IsNot Nothing Then
							DeviceGeneralInfo.Time.TimeZone2.Minute = xnote.Value
						End If
					End If

					Return True
				Catch ex As Exception
					Return False
				Finally
					' The Finally runs on both the True and the False return, dropping the local
					' references.
					ser = Nothing
					obj = Nothing
					xnote = Nothing
				End Try

			Catch ex As Exception
				xnote = Nothing
				Return False
			End Try

		End Function

		''' <summary>
		''' Setting FwVersion
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceGeneralInfo">Device General Information</param>

		Public Shared Function SetFwVersion(xmlMessage As String, _
					ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Dim obj As Object
			Dim objVersion As CVersion
			Dim xnoteList As System.Xml.XmlNodeList
			Dim ser As System.Xml.Serialization.XmlSerializer

			Try
				' The presence check accepts a Version element anywhere, but only Version elements
				' directly under a VersionList are collected below, so a Version found elsewhere
				' yields True with an empty list.
				xnote = xdoc.SelectSingleNode("//Version")
				If xnote Is Nothing Then
					Return False
				End If
				xnoteList = xdoc.SelectNodes("//VersionList/Version")
				' The list is replaced before the loop, so earlier versions are discarded even if
				' parsing then fails.
				DeviceGeneralInfo.VersionList = Nothing
				DeviceGeneralInfo.VersionList = New CVersionCollection
				For Each xVersion As System.Xml.XmlNode In xnoteList
					objVersion = New CVersion
					' Each Version is deserialized into its own CVersion and appended in document
					' order; for example two VersionList/Version elements give a two-entry list. A
					' failure partway keeps the entries added so far and returns False.
					ser = New System.Xml.Serialization.XmlSerializer(GetType(CVersion))
					obj = ser.Deserialize(New System.IO.StringReader(xVersion.OuterXml))
					objVersion = DirectCast(obj, CVersion)
					DeviceGeneralInfo.VersionList.Add(objVersion)
				Next

				Return True

			Catch ex As Exception
				Return False
			Finally
				xnote = Nothing
				obj = Nothing
				ser = Nothing
			End Try

		End Function

		''' <summary>
		''' Setting Sensor Color Space
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceDetailInfo">Device Detail Information</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function SetSensorColorSpace(xmlMessage As String, _
												 MessageNamespace As String, _
												 ByRef DeviceDetailInfo As CDeviceDetailInfo) As Boolean

			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Try
				' Uses the first ColorSpace element anywhere in the message; an empty one has no
				' text node, so .Value throws and False is returned.
				xnote = xdoc.SelectSingleNode("//ColorSpace")
				If xnote Is Nothing Then
					Return False
				End If
				' If Sensor on DeviceDetailInfo is Nothing, this assignment throws and the Catch
				' returns False.
				DeviceDetailInfo.Sensor.ColorSpace = xdoc.SelectSingleNode("//ColorSpace/text()").Value
				Return True
			Catch ex As Exception
				xnote = Nothing
				Return False
			End Try

		End Function

		''' <summary>
		''' Setting WebDavSetting Enable
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
		Public Shared Function SetWebDavSettingEnable(xmlMessage As String, _
						 MessageNamespace As String, _
						 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode

			Try
				' Every later query is relative to this WebDavSetting node, and the .// form
				' matches descendants at any depth below it.
				xnote = xdoc.SelectSingleNode("//WebDavSetting")
				If xnote Is Nothing Then
					Return False
				End If


				' Enable is read under WebDavSetting only. A missing one throws and returns False.
				DeviceNetworkSetting.WebDav.Enable = xnote.SelectSingleNode(".//Enable/text()").Value
				' CertificationCharSet and TimeOut are handed to isNullStr even when their text
				' node is missing, so both are always assigned once Enable was read.
				DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(xnote.SelectSingleNode(".//CertificationCharSet/text()"))
				DeviceNetworkSetting.WebDav.TimeOut = isNullStr(xnote.SelectSingleNode(".//TimeOut/text()"))
				' The proxy password fields are guarded on their text nodes, so an empty element
				' leaves the old value; the fields from PortNo on are guarded only on the element,
				' so an empty element still reaches isNullStr.
				If xnote.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(xnote.SelectSingleNode(".//Proxy/Password/text()"))
				End If

				If xnote.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(xnote.SelectSingleNode(".//Proxy/PasswordEnable/text()"))

				End If

				If xnote.SelectSingleNode(".//Proxy/PortNo") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(xnote.SelectSingleNode(".//Proxy/PortNo/text()"))
				End If

				If xnote.SelectSingleNode(".//Proxy/ServerAddress") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(xnote.SelectSingleNode(".//Proxy/ServerAddress/text()"))
				End If

				If xnote.SelectSingleNode(".//Proxy/UserName") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(xnote.SelectSingleNode(".//Proxy/UserName/text()"))
				End If


				If xnote.SelectSingleNode(".//ChunkSend") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(xnote.SelectSingleNode(".//ChunkSend/text()"))
				End If

				' Each VerificationStrength field is updated on its own, so a partial
				' VerificationStrength changes only the parts it contains.
				If xnote.SelectSingleNode(".//VerificationStrength/ExpirationDate") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(xnote.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
				End If

				If xnote.SelectSingleNode(".//VerificationStrength/CN") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(xnote.SelectSingleNode(".//VerificationStrength/CN/text()"))
				End If

				If xnote.SelectSingleNode(".//VerificationStrength/KeyDirections") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(xnote.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
				End If

				If xnote.SelectSingleNode(".//VerificationStrength/Chain") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(xnote.SelectSingleNode(".//VerificationStrength/Chain/text()"))
				End If

				If xnote.SelectSingleNode(".//VerificationStrength/LapseConfirmation") IsNot Nothing Then
					DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(xnote.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
				End If
				' True is returned once Enable was read; every other field was updated only if its
				' guard passed.
				Return True
			Catch ex As Exception
				xnote = Nothing
				Return False
			End Try

		End Function

		''' <summary>
		''' Setting DeviceNetworkSetting_Bonjour
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
		Public Shared Function SetDeviceNetworkSetting_Bonjour(xmlMessage As String, _
							 MessageNamespace As String, _
							 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Dim ser As System.Xml.Serialization.XmlSerializer
			Dim obj As Object

			' There is no Try here: with no Bonjour element xnote is Nothing and reading OuterXml
			' throws to the caller, as does any deserialization error.
			xnote = xdoc.SelectSingleNode("//Bonjour")
			' The deserialized CBonjour replaces DeviceNetworkSetting.Bonjour as a whole, so
			' settings absent from the XML take whatever a new CBonjour holds instead of keeping
			' old values.
			ser = New System.Xml.Serialization.XmlSerializer(GetType(CBonjour))
			obj = ser.Deserialize(New System.IO.StringReader(xnote.OuterXml))
			' False is returned only if Deserialize yields Nothing; other failures surface as
			' exceptions.
			If obj IsNot Nothing Then
				DeviceNetworkSetting.Bonjour = DirectCast(obj, CBonjour)
				Return True
			Else
				Return False
			End If

		End Function


		''' <summary>
		''' Setting Device Network Setting_IPFiltering
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
		Public Shared Function SetDeviceNetworkSetting_Filtering(xmlMessage As String, _
					 MessageNamespace As String, _
					 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)

			Dim xnote As System.Xml.XmlNode
			Dim ser As System.Xml.Serialization.XmlSerializer
			Dim obj As Object

			' The IP filtering section is read from the first element named Filtering, so
			' CIPFiltering's XML mapping must accept that root name or Deserialize throws. As in
			' the other serializer-based setters, nothing is caught, so a missing element also
			' throws to the caller.
			xnote = xdoc.SelectSingleNode("//Filtering")
			ser = New System.Xml.Serialization.XmlSerializer(GetType(CIPFiltering))
			obj = ser.Deserialize(New System.IO.StringReader(xnote.OuterXml))
			If obj IsNot Nothing Then
				DeviceNetworkSetting.IPFiltering = DirectCast(obj, CIPFiltering)
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' Setting Device Network Setting_FtpClient
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
		Public Shared Function SetDeviceNetworkSetting_FtpClient(xmlMessage As String, _
					 MessageNamespace As String, _
					 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Dim ser As System.Xml.Serialization.XmlSerializer
			Dim obj As Object


			' The first FtpClient element anywhere is taken, and the resulting CFtpClient replaces
			' the previous one as a whole rather than being merged field by field.
			xnote = xdoc.SelectSingleNode("//FtpClient")
			ser = New System.Xml.Serialization.XmlSerializer(GetType(CFtpClient))
			obj = ser.Deserialize(New System.IO.StringReader(xnote.OuterXml))
			If obj IsNot Nothing Then
				DeviceNetworkSetting.FtpClient = DirectCast(obj, CFtpClient)
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' Setting Device Network Setting_FtpServer
		''' </summary>
		''' <param name="xmlMessage">Xml Message</param>
		''' <param name="MessageNamespace">Message Namespace</param>
		''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
		Public Shared Function SetDeviceNetworkSetting_Ftpd(xmlMessage As String, _
					 MessageNamespace As String, _
					 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
			Dim xdoc As New System.Xml.XmlDocument()
			xdoc.LoadXml(xmlMessage)
			Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
			nsmgr.AddNamespace("m", MessageNamespace)
			Dim xnote As System.Xml.XmlNode
			Dim ser As System.Xml.Serialization.XmlSerializer
			Dim obj As Object

			' The FTP server section follows the same pattern: a missing Ftpd element throws a
			' NullReferenceException from OuterXml rather than returning False.
			xnote = xdoc.SelectSingleNode("//Ftpd")
			ser = New System.Xml.Serialization.XmlSerializer(GetType(CFtpd))
			obj = ser.Deserialize(New System.IO.StringReader(xnote.OuterXml))
			If obj IsNot Nothing Then
				DeviceNetworkSetting.Ftpd = DirectCast(obj, CFtpd)
				Return True
			Else
				Return False
			End If

		End Function

	End Class
End Namespace
