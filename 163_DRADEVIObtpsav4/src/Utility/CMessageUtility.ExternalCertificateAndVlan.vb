' Turns device XML response messages into data objects: the network setting with its Android
' panel, external certificate entries, the VLAN user capacity and the VLAN enable flag. It also
' builds the XML request for one auth user and writes the user and auth-data package files. Each
' parser loads the string into a new XmlDocument, finds elements by unprefixed XPath anywhere in
' the document, writes into the object the caller passes, and returns False when a required node
' is missing or an exception is caught. SetExternalCertificateInfo calls SetExternalCertificate
' once for each certificate element. All three package writers write the same layout: file header,
' data header, column header line, one record per chosen user, then "@End". They also fill a new
' hashtable that maps a numeric id to a user name.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility
Partial Public Class CMessageUtility

#Region "SetDeviceNetworkSetting_AndroidPanel"

	''' <summary>
	''' Pswc/Enable is required, and AndroidPanel is optional: without the panel element the method
	''' returns True and leaves AndroidPanel unchanged. LoadXml is outside any Try, so malformed XML
	''' raises an exception to the caller instead of returning False.
	''' </summary>
	Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
		Dim CreateDoc As XmlDocument
		CreateDoc = New XmlDocument()
		CreateDoc.LoadXml(xmlMessage)

		' Pswc
		Dim pswcEnableNode As System.Xml.XmlNode = CreateDoc.SelectSingleNode("//Pswc/Enable")
		' Returning here leaves DeviceNetworkSetting untouched, because nothing has been assigned
		' yet.
		If (pswcEnableNode Is Nothing) Then
			Return False
		End If
		' InnerText joins the text of all descendants, so the stored value is the element's full
		' text content.
		DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

		' XmlNameSpaceManager
		Dim xmlNSMgr As New XmlNamespaceManager(CreateDoc.NameTable)
		xmlNSMgr.AddNamespace("m", MessageNamespace)

		' The XPath calls here do not pass the namespace manager, so they match only elements in
		' no namespace, and only the first AndroidPanel is read.
		Dim node As XmlNode = CreateDoc.SelectSingleNode("//AndroidPanel")
		If node IsNot Nothing Then

			' Deserialize AndroidPanel
			Dim xs As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Network.CAndroidPanel))
			' Deserializing the node's OuterXml gives the serializer a document whose root is the
			' AndroidPanel element, so the root mapping of CAndroidPanel must accept that element
			' name.
			Dim obj As Object = xs.Deserialize(New StringReader(node.OuterXml))
			' A Nothing result counts as failure, while the Pswc value stays written.
			If obj IsNot Nothing Then
				DeviceNetworkSetting.AndroidPanel = CType(obj, DataObjectV71.Device.AdminSetting.Network.CAndroidPanel)
				Return True
			Else
				Return False
			End If
		End If

		Return True
	End Function

#End Region

#Region "ExternalCertificateInfo"
	''' <summary>
	''' The caller must supply a list that already exists. Zero matching elements return True and
	''' add nothing; an exception returns False and keeps the items already added.
	''' </summary>
	Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef oExternalCertificateInfoList As DataObjectV71.Device.AdminInfo.CExternalCertificateInfoList, ByVal sType As String, ByVal DateTimeSetting As DataObjectV71.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
		' xmlMessageからExternalCertificateInfoセクションを取り出す
		Dim CreateDoc As New XmlDocument
		CreateDoc.LoadXml(xmlMessage)
		Dim xmlNSMgr As New XmlNamespaceManager(CreateDoc.NameTable)
		xmlNSMgr.AddNamespace("m", MessageNamespace)

		Dim xmlNodes As XmlNodeList
		Dim Info As DataObjectV71.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo = Nothing
		Try
			xmlNodes = CreateDoc.SelectNodes("//ExternalCertificateInfo")
			If xmlNodes Is Nothing Then
				Return False
			End If
			For Each certNode As XmlNode In xmlNodes
				Info = New DataObjectV71.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
				' Passing only this element's OuterXml means SetExternalCertificate parses a
				' one-certificate document, so its document-wide "//ValidStart" and "//ValidEnd"
				' paths see only this certificate's dates. The item is added whatever this call
				' returns.
				SetExternalCertificate(certNode.OuterXml, MessageNamespace, Info, sType, DateTimeSetting)
				' ListにInfoを追加
				oExternalCertificateInfoList.Add(Info)
			Next
			Return True
		Catch ex As Exception
			' nop
		End Try
		Return False
	End Function

	''' <summary>
	''' CertId is required: a missing text node causes a NullReferenceException, which is caught and
	''' returns False, and the fields set before it keep their values. Issuer, Subject, year, month
	''' and day default to "", and hour, minute and second default to "0". ValidStart and ValidEnd
	''' must already exist on the object. All values are stored as unvalidated text.
	''' </summary>
	Public Shared Function SetExternalCertificate(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ExternalCertificateInfo As DataObjectV71.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo, ByVal sType As String, ByVal DateTimeSetting As DataObjectV71.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
		Dim CreateDoc As XmlDocument
		CreateDoc = New XmlDocument()
		CreateDoc.LoadXml(xmlMessage)
		Dim xmlNSMgr As New XmlNamespaceManager(CreateDoc.NameTable)
		xmlNSMgr.AddNamespace("m", MessageNamespace)
		Try
			' Checks only that the element exists somewhere. The later paths are not scoped
			' beneath it.
			If CreateDoc.SelectSingleNode("//ExternalCertificateInfo") Is Nothing Then
				Return False
			End If

			' CertType
			ExternalCertificateInfo.CertType = sType

			' CertId
			ExternalCertificateInfo.CertId = CreateDoc.SelectSingleNode("//ExternalCertificateInfo/CertId/text()").Value

			' Issuer
			If CreateDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()") IsNot Nothing Then
				ExternalCertificateInfo.Issuer = CreateDoc.SelectSingleNode("//ExternalCertificateInfo/Issuer/text()").Value
			Else
				ExternalCertificateInfo.Issuer = ""
			End If

			' Subject
			If CreateDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()") IsNot Nothing Then
				ExternalCertificateInfo.Subject = CreateDoc.SelectSingleNode("//ExternalCertificateInfo/Subject/text()").Value
			Else
				ExternalCertificateInfo.Subject = ""
			End If

			' ValidStart_Year
			If CreateDoc.SelectSingleNode("//ValidStart/Year/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidStart.Year = CreateDoc.SelectSingleNode("//ValidStart/Year/text()").Value
			Else
				ExternalCertificateInfo.ValidStart.Year = ""
			End If

			' ValidStart_Month
			If CreateDoc.SelectSingleNode("//ValidStart/Month/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidStart.Month = CreateDoc.SelectSingleNode("//ValidStart/Month/text()").Value
			Else
				ExternalCertificateInfo.ValidStart.Month = ""
			End If

			' ValidStart_Day
			If CreateDoc.SelectSingleNode("//ValidStart/Day/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidStart.Day = CreateDoc.SelectSingleNode("//ValidStart/Day/text()").Value
			Else
				ExternalCertificateInfo.ValidStart.Day = ""
			End If

			' ValidStart_Hour
			If CreateDoc.SelectSingleNode("//ValidStart/Hour/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidStart.Hour = CreateDoc.SelectSingleNode("//ValidStart/Hour/text()").Value
			Else
				' Time parts fall back to "0" instead of "", so a date sent without a time still
				' converts with CInt as midnight, while a missing date part would make CInt fail.
				ExternalCertificateInfo.ValidStart.Hour = "0"
			End If

			' ValidStart_Minute
			If CreateDoc.SelectSingleNode("//ValidStart/Minute/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidStart.Minute = CreateDoc.SelectSingleNode("//ValidStart/Minute/text()").Value
			Else
				ExternalCertificateInfo.ValidStart.Minute = "0"
			End If

			' ValidStart_Second
			If CreateDoc.SelectSingleNode("//ValidStart/Second/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidStart.Second = CreateDoc.SelectSingleNode("//ValidStart/Second/text()").Value
			Else
				ExternalCertificateInfo.ValidStart.Second = "0"
			End If

			' ValidEnd_Year
			If CreateDoc.SelectSingleNode("//ValidEnd/Year/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidEnd.Year = CreateDoc.SelectSingleNode("//ValidEnd/Year/text()").Value
			Else
				ExternalCertificateInfo.ValidEnd.Year = ""
			End If

			' ValidEnd_Month
			If CreateDoc.SelectSingleNode("//ValidEnd/Month/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidEnd.Month = CreateDoc.SelectSingleNode("//ValidEnd/Month/text()").Value
			Else
				ExternalCertificateInfo.ValidEnd.Month = ""
			End If

			' ValidEnd_Day
			If CreateDoc.SelectSingleNode("//ValidEnd/Day/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidEnd.Day = CreateDoc.SelectSingleNode("//ValidEnd/Day/text()").Value
			Else
				ExternalCertificateInfo.ValidEnd.Day = ""
			End If

			' ValidEnd_Hour
			If CreateDoc.SelectSingleNode("//ValidEnd/Hour/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidEnd.Hour = CreateDoc.SelectSingleNode("//ValidEnd/Hour/text()").Value
			Else
				ExternalCertificateInfo.ValidEnd.Hour = "0"
			End If

			' ValidEnd_Minute
			If CreateDoc.SelectSingleNode("//ValidEnd/Minute/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidEnd.Minute = CreateDoc.SelectSingleNode("//ValidEnd/Minute/text()").Value
			Else
				ExternalCertificateInfo.ValidEnd.Minute = "0"
			End If

			' ValidEnd_Second
			If CreateDoc.SelectSingleNode("//ValidEnd/Second/text()") IsNot Nothing Then
				ExternalCertificateInfo.ValidEnd.Second = CreateDoc.SelectSingleNode("//ValidEnd/Second/text()").Value
			Else
				ExternalCertificateInfo.ValidEnd.Second = "0"
			End If

			Return True
		Catch ex As Exception
			' nop
		End Try
		Return False
	End Function

	''' <summary>
	''' Parses the stored date strings into a DateTime and shifts it by the device zone in
	''' DateTimeSetting.ComDateTime.TimeZone2, then by this machine's current offset. It then writes
	''' the parts back as zero-padded strings. It works on a copy and replaces
	''' ExternalCertificateDate only at the end, so an unparsable part leaves the argument as it was
	''' and returns False.
	''' </summary>
	Private Shared Function ConvertGMTDateTime(ByRef ExternalCertificateDate As DataObjectV71.Device.AdminInfo.ExternalCertificateInfo.CValidDate, ByVal DateTimeSetting As DataObjectV71.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
		Dim DateResult As DateTime = Nothing
		Dim Daylight_NormalTime As DateTime = Now
		' The "zzz" format gives the local UTC offset at the current moment, daylight saving
		' included, such as "+05:30".
		Dim CurentTimeZoneGMT As String = String.Format("{0:zzz}", Daylight_NormalTime)
		Dim strTimeZone As String = String.Empty
		Dim sTmpExternalCertificateDate As New DataObjectV71.Device.AdminInfo.ExternalCertificateInfo.CValidDate
		Dim gmtDirection As String = String.Empty
		Dim minuteString As String = String.Empty

		Try
			' Maps minutes to hour decimals so the later CDbl works: 30→5, 45→75, 15→25. For
			' example, "+05:30" becomes "+05:5", then "+05.5", which is 5.5 hours. An offset of
			' "+09:00" stays "+09.00", which is 9. CDbl uses the current culture, so this assumes
			' "." is the decimal separator.
			Dim arrTime As String() = CurentTimeZoneGMT.Split(":"c)
			If arrTime(1) = "30" Then
				arrTime(1) = "5"
				CurentTimeZoneGMT = arrTime(0) & ":" & arrTime(1)
			ElseIf arrTime(1) = "45" Then
				arrTime(1) = "75"
				CurentTimeZoneGMT = arrTime(0) & ":" & arrTime(1)
			ElseIf arrTime(1) = "15" Then
				arrTime(1) = "25"
				CurentTimeZoneGMT = arrTime(0) & ":" & arrTime(1)
			End If
			sTmpExternalCertificateDate = ExternalCertificateDate.Copy()

			With sTmpExternalCertificateDate
				DateResult = New DateTime(CInt(.Year), CInt(.Month), CInt(.Day), CInt(.Hour), CInt(.Minute), CInt(.Second))

				' The device zone minute gets the same decimal mapping as the local offset.
				minuteString = DateTimeSetting.ComDateTime.TimeZone2.Minute
				If minuteString = "30" Then
					minuteString = "5"
				ElseIf minuteString = "45" Then
					minuteString = "75"
				ElseIf minuteString = "15" Then
					minuteString = "25"
				End If

				' EAST subtracts the device offset and WEST adds it, then both add the local
				' offset. For example, EAST with hour 9 and minute 0 gives -9, and a local
				' "+05:30" gives +5.5, so the net shift is -3.5 hours.
				If (DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "EAST") Then
					strTimeZone = String.Format("-{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, minuteString)
					DateResult = DateResult.AddHours(CDbl(strTimeZone))                          'Convert CHD to GMT
					DateResult = DateResult.AddHours(CDbl(CurentTimeZoneGMT.Replace(":", ".")))  'Convert GMT to Current GMT
				ElseIf (DateTimeSetting.ComDateTime.TimeZone2.GmtDirection.ToUpper = "WEST") Then
					strTimeZone = String.Format("{0}.{1}", DateTimeSetting.ComDateTime.TimeZone2.Hour, minuteString)
					DateResult = DateResult.AddHours(CDbl(strTimeZone))
					DateResult = DateResult.AddHours(CDbl(CurentTimeZoneGMT.Replace(":", ".")))
				Else
					' Any other direction value returns True without changing the date.
					Return True
				End If

				' Writes back a four-digit year and two-digit parts, so an hour of 7 is stored as
				' "07".
				.Year = (String.Format("{0:yyyy}", DateResult))
				.Month = (String.Format("{0:MM}", DateResult))
				.Day = (String.Format("{0:dd}", DateResult))
				.Hour = (String.Format("{0:HH}", DateResult))
				.Minute = (String.Format("{0:mm}", DateResult))
				.Second = (String.Format("{0:ss}", DateResult))
			End With

			'update ChangeHostDate to ExternalCertificateDate
			ExternalCertificateDate = sTmpExternalCertificateDate.Copy()
		Catch ex As Exception
			' Failure returns before the copy-back, which keeps the caller's date unchanged.
			Return False
		End Try
		Return True
	End Function

	''' <summary>
	''' The object is passed by reference and changed in place. When no Subject element exists,
	''' SubjectEmailAddress is left unchanged. When Subject exists without Address text, the field
	''' is set to empty.
	''' </summary>
	Public Shared Function SetExternalCertificateDetails(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByVal oExternalCertificateInfo As DataObjectV71.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
		Dim CreateDoc As New XmlDocument
		CreateDoc.LoadXml(xmlMessage)

		Dim xmlNSMgr As New XmlNamespaceManager(CreateDoc.NameTable)
		xmlNSMgr.AddNamespace("m", MessageNamespace)
		Try
			If CreateDoc.SelectSingleNode("//Subject") IsNot Nothing Then
				If CreateDoc.SelectSingleNode("//Subject/Address/text()") IsNot Nothing Then
					oExternalCertificateInfo.SubjectEmailAddress = CreateDoc.SelectSingleNode("//Subject/Address/text()").Value
				Else
					oExternalCertificateInfo.SubjectEmailAddress = String.Empty
				End If
			End If
			Return True
		Catch ex As Exception
			' nop
		End Try
		Return False
	End Function
#End Region

	''' <summary>
	''' This is the only parser that uses the namespace manager. The root AppResGetAuthCapability
	''' must be in MessageNamespace, while MaxUserNW2 is matched without a namespace. A missing
	''' MaxUserNW2 text throws, is caught, and returns False with MaxEntry unchanged.
	''' </summary>
	Public Shared Function SetAuthCapabilityVLAN(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV71.Device.UserAuth.CAuthCapability) As Boolean
		Dim CreateDoc As XmlDocument

		CreateDoc = New XmlDocument()
		CreateDoc.LoadXml(xmlMessage)

		' XmlNameSpaceManager
		Dim xmlNSMgr As New XmlNamespaceManager(CreateDoc.NameTable)
		xmlNSMgr.AddNamespace("m", MessageNamespace)

		Try
			' Root element
			If CreateDoc.SelectSingleNode("//m:AppResGetAuthCapability", xmlNSMgr) Is Nothing Then
				Return False
			End If
			' MaxEntry
			AuthCapability.MaxEntry = CreateDoc.SelectSingleNode("//MaxUserNW2/text()").Value

			' Return value
			Return True
		Catch ex As Exception
			''''''''''''''''''''''''''''''''''''''''''''''''''
			' Failed
			''''''''''''''''''''''''''''''''''''''''''''''''''
		End Try
		Return False
	End Function

#Region "VLAN Enable"
	''' <summary>
	''' The VLAN element is required. The comparison with "true" is case-sensitive, so "True" or "1"
	''' set IsVLANEnable to False. A missing UsageSettings text throws, is caught, and returns False
	''' with the flag unchanged.
	''' </summary>
	Public Shared Function SetVLANEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef objDevice As DataObjectV71.CDevice) As Boolean
		Dim CreateDoc As XmlDocument

		CreateDoc = New XmlDocument()
		CreateDoc.LoadXml(xmlMessage)

		' XmlNameSpaceManager
		Dim xmlNSMgr As New XmlNamespaceManager(CreateDoc.NameTable)
		xmlNSMgr.AddNamespace("m", MessageNamespace)
		Try
			If CreateDoc.SelectSingleNode("//VLAN") Is Nothing Then
				Return False
			End If

			' UsageSettings
			If "true".Equals(CreateDoc.SelectSingleNode("//VLAN/UsageSettings/text()").Value) Then
				objDevice.IsVLANEnable = True
			Else
				objDevice.IsVLANEnable = False
			End If
			Return True
		Catch ex As Exception
			''''''''''''''''''''''''''''''''''''''''''''''''''
			' Failed
			''''''''''''''''''''''''''''''''''''''''''''''''''
		End Try

		Return False

	End Function
#End Region

	''' <summary>
	''' Applies all pruning to the object returned by Copy, not to the argument. Setting a member to
	''' Nothing is how it is cut from the serialized message. Any exception, including a Nothing
	''' UserType or a Nothing limit sub-object, returns "".
	''' </summary>
	Public Shared Function GetAuthUserSettingMessageVLAN(ByVal AuthUserSetting As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String

		Dim xml As String
		Dim serializable As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
		serializable = AuthUserSetting.Copy()

		Try
			' If Public, set "OverWritePassword" to false and cut the "IconID","AuthNo".
			If serializable.UserType.Equals("Public") Then
				serializable.OverWritePassword = "false"
				serializable.IconID = Nothing
				serializable.AuthNo = Nothing
			Else
				'If User, cut "EnablePrintColorJobLimit".
				serializable.FunctionLimit.EnablePrintColorJobLimit = Nothing
			End If
			' TrackID and TrackName are cut for every user type.
			serializable.TrackID = Nothing
			serializable.TrackName = Nothing
			' VB compares Nothing as equal to "", so this branch runs for both. An empty password
			' is sent as an empty value unless IsDelPassword is set, in which case it is omitted.
			If serializable.Password = "" Then
				If IsDelPassword Then
					serializable.Password = Nothing
				End If
			End If
			' BoxNumberLimit
			If Not serializable.BoxNumberLimit.IsLimitOn Then
				serializable.BoxNumberLimit.Limit = Nothing
			End If

			' BwPrint
			If Not serializable.BwPrint.IsLimitOn Then
				serializable.BwPrint.Limit = Nothing
			End If

			' ColorPrint
			If Not serializable.ColorPrint.IsLimitOn Then
				serializable.ColorPrint.Limit = Nothing
			End If

			' TotalPrint
			If Not serializable.TotalPrint.IsLimitOn Then
				serializable.TotalPrint.Limit = Nothing
			End If

			' IconId
			If serializable.IconID IsNot Nothing AndAlso serializable.IconID.Length = 0 Then
				serializable.IconID = Nothing
			End If

			' Card and biometric auth data are never sent in this message.
			If serializable.CardAuthData IsNot Nothing Then
				serializable.CardAuthData = Nothing
			End If

			If serializable.BiometricAuthData IsNot Nothing Then
				serializable.BiometricAuthData = Nothing
			End If
			xml = CXmlSerializeUtility.GetSerializedXml(serializable, GetType(DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)
			'The ReferLicence.ReferGroupSetting.ReferGroupList may be Nothing or may be has item content.
			' do following if it has content.
			Dim index As Integer = xml.IndexOf("<ReferLicenceGroup>")
			' Inserts the element directly before the first ReferLicenceGroup opening tag only.
			' For example, three groups give "<ArraySize>3</ArraySize><ReferLicenceGroup>". The
			' count is read from ReferGroupList, so that list must be non-null whenever the tag
			' appears.
			If index > 0 Then
				'ArraySizeを追加
				xml = xml.Insert(index, String.Format("<ArraySize>{0}</ArraySize>", serializable.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
			End If

			'replace TrackName <TrackName /> to <TrackName></TrackName>
			xml = xml.Replace("<TrackName />", "<TrackName></TrackName>")

			' Return value
			Return xml

		Catch ex As Exception
			' Callers must treat an empty string as a failure to build the message.
			Return ""
		End Try
	End Function

#Region " Packaging and Unpackaging "

	''' <summary>
	''' Writes only users flagged Deleted, with ids numbered 1, 2, 3 in collection order instead of
	''' by AuthNo. For example, Modified, Deleted, Deleted gives ids 1 and 2. The table is replaced
	''' before writing starts, and the existing file is overwritten. An exception returns False and
	''' can leave a partly written file.
	''' </summary>
	Public Shared Function MakeUserPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim sw As StreamWriter = Nothing

		Dim objFileHeader As PackageData.FileHeader
		Dim objDataHeader As PackageData.DataHeader
		Dim iid As Integer = 0
		Try
			objFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			objDataHeader = New PackageData.DataHeader(CCommon.DataTypeEnum.UserAuth)
			htIDTable = New Hashtable()

			sw = New StreamWriter(fileName, False)

			' FileHeader‚ÌÝ’è
			sw.WriteLine(objFileHeader.GetLine())
			' DataHeader‚ÌÝ’è
			sw.WriteLine(objDataHeader.GetLine())

			' ƒ†[ƒU[î•ñpƒwƒbƒ_[s‚ðƒtƒ@ƒCƒ‹‚É•Û‘¶
			sw.WriteLine(CUserInfo.GetPackageHeader(True))

			For Each objUserInfo As CUserInfo In oUserInfoCollection
				' auth data PackageData
				If objUserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
					' ƒR[ƒh’uŠ·‚µ‚Ä›u¾t‚Ë
					sw.WriteLine(CMessageUtility.normalizedForPackageData(objUserInfo.GetPackageDataRecord(True, False)))
					iid = iid + 1
					htIDTable(iid) = objUserInfo.AuthUserSetting.UserName
				End If
			Next

			' ITEMI‚ÌÝ’è
			sw.WriteLine("@End")
			' Return value
			Return True

		Catch ex As Exception
			''''''''''''''''''''''''''''''''''''''''''''''''''
			' Failed
			''''''''''''''''''''''''''''''''''''''''''''''''''
		Finally
			' Finally also runs on success, so the file is closed and flushed before the caller
			' uses it. Close errors are swallowed, so the return value reflects only the writing.
			If sw IsNot Nothing Then
				Try
					sw.Close()
				Catch ex2 As Exception
					' No process
				End Try
				sw = Nothing
			End If
		End Try

		Return False
	End Function

	''' <summary>
	''' Makes two passes. The first reserves the numeric AuthNo of every Modified user in htIDTable.
	''' The second writes Appended and Modified records in collection order. Deleted and unchanged
	''' users are skipped.
	''' </summary>
	Public Shared Function MakeUserPackageDataVLAN( _
		ByVal OapMajor As String, ByVal OapMinor As String, _
		ByVal inProductName As String, ByVal fileName As String, _
		ByVal oUserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean

		Dim sw As StreamWriter = Nothing
		Dim objFileHeader As PackageData.FileHeader
		Dim objDataHeader As PackageData.DataHeader
		Dim iid As Integer = 0
		Try
			objFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			objDataHeader = New PackageData.DataHeader(CCommon.DataTypeEnum.UserAuth)

			htIDTable = New Hashtable()

			sw = New StreamWriter(fileName, False)

			' FileHeader‚ÌÝ’è
			sw.WriteLine(objFileHeader.GetLine())
			' DataHeader‚ÌÝ’è
			sw.WriteLine(objDataHeader.GetLine())

			' ƒ†[ƒU[î•ñpƒwƒbƒ_[s‚ðƒtƒ@ƒCƒ‹‚É•Û‘¶
			sw.WriteLine(CUserInfo.GetPackageHeader(True))

			For Each objUserInfo As CUserInfo In oUserInfoCollection
				If objUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
					' A failed parse sets iid to 0 and stores nothing, so a Modified user with a
					' non-numeric AuthNo reserves no id.
					If Integer.TryParse(objUserInfo.AuthUserSetting.AuthNo, iid) Then
						htIDTable(iid) = objUserInfo.AuthUserSetting.UserName
					End If
				End If
			Next

			For Each objUserInfo As CUserInfo In oUserInfoCollection
				If objUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
					Dim AuthNo As Integer = -1
					' OrElse checks AuthNo < 1 only after a successful parse, so 0, negative and
					' non-numeric values all count as having no fixed number.
					If Not Integer.TryParse(objUserInfo.AuthUserSetting.AuthNo, AuthNo) OrElse AuthNo < 1 Then		' ÌØèAuthNoŒÅ’èí‚Ì“Á•tŒÅæ‚¾‚5‡
						''''''''''''''''''''''''''''''''''''''''''''''''''
						' AuthNoŒÅ’è‚Å•tŽŸ‚Á‚Ä‚¢‚È‚¢ê‡
						''''''''''''''''''''''''''''''''''''''''''''''''''
						' ƒR[ƒh’uŠ·‚µ‚Ä›u¾t‚Ë
						sw.WriteLine(CMessageUtility.normalizedForPackageData(objUserInfo.GetPackageDataRecord(True, True)))

						' Takes the lowest free id from 1 to 1000; for example, with {1,2,4}
						' reserved it takes 3. If all are taken, the loop ends with iid at 1001,
						' and the name is stored under that value below.
						iid = 1
						While iid <= 1000
							If Not htIDTable.ContainsKey(iid) Then
								htIDTable(iid) = objUserInfo.AuthUserSetting.UserName
								Exit While
							End If
							iid = iid + 1
						End While
					Else
						''''''''''''''''''''''''''''''''''''''''''''''''''
						' AuthNoŒÅ’è‚Å•tŽŸ‚Á‚Ä‚¢‚é‚Æ‚«
						''''''''''''''''''''''''''''''''''''''''''''''''''
						' “¯‚¶IPP ID‚ª‘¶Ý‚·‚é‚©HH
						If htIDTable.ContainsKey(AuthNo) Then
							iid = 1
							While iid <= 1000
								If Not htIDTable.ContainsKey(iid) Then
									' ID–³—®‚è‘‚«Š·‚¦o—ˆ‚È‚¢ê‡AˆÚs
									sw.WriteLine(CMessageUtility.normalizedForPackageData(objUserInfo.GetPackageDataRecord(True, True)))
									Exit While
								End If
								iid = iid + 1
							End While
						Else
							' A free requested number is kept: the record is written with the
							' first flag False, and the user is mapped under AuthNo.
							sw.WriteLine(CMessageUtility.normalizedForPackageData(objUserInfo.GetPackageDataRecord(False, True)))
							iid = AuthNo
						End If
					End If
					' Each Appended user is added here, so later Appended users see the ids taken
					' by earlier ones, and collection order decides who gets a contested number.
					htIDTable(iid) = objUserInfo.AuthUserSetting.UserName
				ElseIf objUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
					' Modified records need no id search, because the first pass already reserved
					' their AuthNo.
					sw.WriteLine(CMessageUtility.normalizedForPackageData(objUserInfo.GetPackageDataRecord(False, True)))
				End If
			Next

			' ITEMI‚ÌÝ’è
			sw.WriteLine("@End")

			' Return value
			Return True

		Catch ex As Exception
			''''''''''''''''''''''''''''''''''''''''''''''''''
			' Failed
			''''''''''''''''''''''''''''''''''''''''''''''''''
		Finally
			' Closes the writer on both success and failure; a close error does not change the
			' result.
			If sw IsNot Nothing Then
				Try
					sw.Close()
				Catch ex2 As Exception
					' No process
				End Try
				sw = Nothing
			End If
		End Try

		Return False

	End Function

	''' <summary>
	''' Unlike the user delete file, this writes every user in the collection whatever its EditFlag.
	''' It uses the auth-data header and the AuthData data type, and numbers ids 1 to n in
	''' collection order.
	''' </summary>
	Public Shared Function MakeAuthDataPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal deviceAuthType As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal bioType As String, ByRef htIDTable As Hashtable) As Boolean

		Dim sw As StreamWriter = Nothing
		Dim objFileHeader As PackageData.FileHeader
		Dim objDataHeader As PackageData.DataHeader
		Dim iid As Integer = 0

		' Any device auth type other than Biometric is written as "CardAuth".
		Dim sAuthDataType As String = "CardAuth"
		If (deviceAuthType = DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric) Then
			sAuthDataType = "BiometricAuth"
		End If

		Try
			objFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			objDataHeader = New PackageData.DataHeader(CCommon.DataTypeEnum.AuthData)

			htIDTable = New Hashtable()

			sw = New StreamWriter(fileName, False)

			' FileHeader‚ÌÝ’è
			sw.WriteLine(objFileHeader.GetLine())
			' DataHeader‚ÌÝ’è
			sw.WriteLine(objDataHeader.GetLine())

			' ƒ†[ƒU[î•ñpƒwƒbƒ_[s‚ðƒtƒ@ƒCƒ‹‚É•Û‘¶
			sw.WriteLine(CUserInfo.GetAuthDataPackageHeader(True))

			For Each objUserInfo As CUserInfo In oUserInfoCollection
				' auth data PackageData
				' ƒR[ƒh’uŠ·‚µ‚Ä›u¾t‚Ë
				sw.WriteLine(CMessageUtility.normalizedForPackageData(objUserInfo.GetAuthDataPackageDataRecord(sAuthDataType, deviceAuthType, bioType, True)))
				' For example, three users map to ids 1, 2 and 3, the same order in which their
				' records are written.
				iid = iid + 1
				htIDTable(iid) = objUserInfo.AuthUserSetting.UserName
			Next

			' ITEMI‚ÌÝ’è
			sw.WriteLine("@End")

			' Return value
			Return True

		Catch ex As Exception
			''''''''''''''''''''''''''''''''''''''''''''''''''
			' Failed
			''''''''''''''''''''''''''''''''''''''''''''''''''
		Finally
			' The writer is closed whether writing succeeded or failed, and any close error is
			' ignored.
			If sw IsNot Nothing Then
				Try
					sw.Close()
				Catch ex2 As Exception
					' No process
				End Try
				sw = Nothing
			End If
		End Try

		Return False

	End Function
#End Region

End Class
End Namespace
