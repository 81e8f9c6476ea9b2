' Fills admin-setting objects from XML messages, builds one XML settings fragment, and writes
' package-data files of address-book, program-key, S/MIME, photo and tracking records. The parsing
' functions load the message without an external resolver and search elements by unqualified paths
' from the document root. They copy the text of each child that has text onto the caller's object
' and leave absent fields unchanged. Each package writer emits the same sequence: a file header, a
' data-type header, the record class's column header, one normalized record per selected item,
' then "@End". Each writer also fills a new hashtable that maps each record's 1-based position in
' the file to that item's key, so the caller can match per-record results back to items. Writers
' return False on any exception; parsers return False when their root element is missing.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Engine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Login.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Utility.MessageUtilityConstant

Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility

 Partial Public Class CMessageUtility

  ''' <summary>
  ''' Copies PrefixSuffix and MobilePrint from the message into SystemConnection and returns True
  ''' even when neither child carries text, so True means only that a SystemConnection element
  ''' exists.
  ''' </summary>
  Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
         ByRef SystemConnection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean

   Dim xmlDoc As New XmlDocument()
   ' With no resolver, LoadXml will not fetch external DTDs or entities named in the message.
   xmlDoc.XmlResolver = Nothing
   ' LoadXml runs before the Try, so malformed XML raises its exception to the caller instead of
   ' producing False.
   xmlDoc.LoadXml(xmlMessage)
   Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
   nsmgr.AddNamespace("m", MessageNamespace)

   Dim xmlNode As XmlNode
   Try
    ' SystemConnection Node
    xmlNode = xmlDoc.SelectSingleNode("//SystemConnection")
    If (xmlNode Is Nothing) Then
     Return False
    End If
    ' Testing text() rather than the element means an empty element such as <PrefixSuffix/> leaves
    ' the existing property value in place instead of clearing it.
    If (Not xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") Is Nothing) Then
     ' The path starts with //, so this takes the first PrefixSuffix under any SystemConnection in
     ' document order, independent of the xmlNode found above.
     SystemConnection.PrefixSuffix = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()") Is Nothing) Then
     SystemConnection.MobilePrint = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
    End If
    '成功の場合は、Trueを返す
    Return True
   Catch ex As Exception
    xmlNode = Nothing
    '失敗の場合は、Falseを返す
    Return False
   End Try

  End Function

  ''' <summary>
  ''' Copies up to eleven BmlinksSetting fields and six optional SetupInfo fields into Bmlinks, each
  ''' value passed through isNullStr; fields whose element is absent or empty keep their prior
  ''' values.
  ''' </summary>
  Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
         ByRef Bmlinks As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBmlinksSetting) As Boolean

   Dim xmlDoc As New XmlDocument()
   xmlDoc.XmlResolver = Nothing
   xmlDoc.LoadXml(xmlMessage)
   Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
   nsmgr.AddNamespace("m", MessageNamespace)

   Dim xmlNode As XmlNode
   Try
    ' Bmlinks Node
    xmlNode = xmlDoc.SelectSingleNode("//BmlinksSetting")
    If (xmlNode Is Nothing) Then
     Return False
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") Is Nothing) Then
     Bmlinks.EnableBmlinks = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") Is Nothing) Then
     Bmlinks.EnablePrintSsl = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") Is Nothing) Then
     Bmlinks.SoapPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") Is Nothing) Then
     Bmlinks.TiffPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") Is Nothing) Then
     Bmlinks.SoapSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") Is Nothing) Then
     Bmlinks.TiffSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") Is Nothing) Then
     Bmlinks.ClientRequestTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") Is Nothing) Then
     Bmlinks.ClientResponseTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") Is Nothing) Then
     Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") Is Nothing) Then
     Bmlinks.PrintServiceName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") Is Nothing) Then
     Bmlinks.FriendlyName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") Is Nothing) Then
     Bmlinks.EnableNotification = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
    End If

    ' SetupInfo Node 
    xmlNode = xmlDoc.SelectSingleNode("//SetupInfo")
    If (Not xmlNode Is Nothing) Then
     If (Not xmlDoc.SelectSingleNode("//SetupInfo/Country/text()") Is Nothing) Then
      Bmlinks.SetupInfo.Country = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Country/text()"))
     End If
     If (Not xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()") Is Nothing) Then
      Bmlinks.SetupInfo.Organization = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()"))
     End If
     If (Not xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()") Is Nothing) Then
      Bmlinks.SetupInfo.Branch = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()"))
     End If
     If (Not xmlDoc.SelectSingleNode("//SetupInfo/Building/text()") Is Nothing) Then
      Bmlinks.SetupInfo.Building = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Building/text()"))
     End If
     If (Not xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()") Is Nothing) Then
      Bmlinks.SetupInfo.Floor = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()"))
     End If
     If (Not xmlDoc.SelectSingleNode("//SetupInfo/Block/text()") Is Nothing) Then
      Bmlinks.SetupInfo.Block = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Block/text()"))
     End If
    End If

    '成功の場合は、Trueを返す
    Return True
   Catch ex As Exception
    ' Any exception from a lookup or property setter lands here. Properties already assigned
    ' before the failure keep their new values even though False is returned.
    xmlNode = Nothing
    '失敗の場合は、Falseを返す
    Return False
   End Try

  End Function

  ''' <summary>
  ''' Copies EnableSsdp and MulticastTtlValue into Ssdp following the same rules as the other
  ''' setters: False only without an SsdpSetting element, and missing or empty children are skipped.
  ''' </summary>
  Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
         ByRef Ssdp As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsdpSetting) As Boolean

   Dim xmlDoc As New XmlDocument()
   xmlDoc.XmlResolver = Nothing
   xmlDoc.LoadXml(xmlMessage)
   Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
   nsmgr.AddNamespace("m", MessageNamespace)

   Dim xmlNode As XmlNode
   Try
    ' Ssdp Node
    xmlNode = xmlDoc.SelectSingleNode("//SsdpSetting")
    If (xmlNode Is Nothing) Then
     Return False
    End If
    If (Not xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") Is Nothing) Then
     Ssdp.EnableSsdp = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
    End If
    If (Not xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") Is Nothing) Then
     Ssdp.MulticastTtlValue = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
    End If
    '成功の場合は、Trueを返す
    Return True
   Catch ex As Exception
    xmlNode = Nothing
    '失敗の場合は、Falseを返す
    Return False
   End Try

  End Function

  ''' <summary>
  ''' Builds a fixed Box/UsbList fragment with ScanToUsb, UsbPrint and UsbToBox children in that
  ''' order. Each value is passed through ToSafeHtml before it is placed between its tags, and the
  ''' fragment is built with no namespace declaration.
  ''' </summary>
  Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CBox, _
     ByVal MessageNamespace As String) As String
   Dim msgbuf As New StringBuilder

   msgbuf.Append("<Box><UsbList>")
   msgbuf.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
   msgbuf.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
   msgbuf.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
   msgbuf.Append("</UsbList></Box>")

   Return msgbuf.ToString

  End Function

  ''' <summary>
  ''' Writes a package file that holds only the abbreviations whose EditFlag is Deleted. Items in
  ''' any other state are left out and get no entry in htIDTable.
  ''' </summary>
  Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, _
    ByVal fileName As String, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, productName)
   DataHeader = New DataHeader(DataTypeEnum.Abbr)
   ' The table is replaced before the file is opened, so a failure while opening or writing still
   ' leaves the caller a table of only the records written so far.
   htIDTable = New Hashtable

   ' Passing False for append overwrites any existing file at fileName rather than adding to it.
   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())

   ' ABBRAPPOINTMENT Title
   fs.WriteLine(CAbbr.GetPackageHeader())
   For Each oNode As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr In oAbbrCollection
    If oNode.EditFlag = EEditFlag.Deleted Then
     fs.WriteLine(normalizedForPackageData(oNode.GetPackageDataRecord))
     ' Count rises only when a record is written, so keys follow output order. For example, if
     ' only the 2nd and 5th items are Deleted, the table holds 1 → AbbrNo of the 2nd item and 2 →
     ' AbbrNo of the 5th.
     Count = Count + 1
     htIDTable(Count) = oNode.AbbrNo
    End If
   Next
   ' The terminator is written even when nothing matched, so an empty selection still yields a
   ' four-line file and True.
   fs.WriteLine("@End")

   Return True
  Catch ex As Exception
   Return False
  Finally
   ' The writer is closed on both the success and failure paths. Errors from Close are swallowed,
   ' so the result already chosen by the Try or Catch stands.
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 ''' <summary>
 ''' Same flow as the abbreviation delete file, but selects deleted group abbreviations and records
 ''' GroupAbbrNo as each position's key.
 ''' </summary>
 Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
     ByVal fileName As String, ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
   DataHeader = New DataHeader(DataTypeEnum.GroupAbbr)
   htIDTable = New Hashtable

   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())

   ' GROUPABBRAPPOINTMENT Title
   fs.WriteLine(CGroupAbbr.GetPackageHeader())
   For Each oNode As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CGroupAbbr In oGroupAbbrCollection
    If oNode.EditFlag = EEditFlag.Deleted Then
     fs.WriteLine(normalizedForPackageData(oNode.GetPackageDataRecord))
     Count = Count + 1
     htIDTable(Count) = oNode.GroupAbbrNo
    End If
   Next
   fs.WriteLine("@End")

   Return True
  Catch ex As Exception
   Return False
  Finally
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 ''' <summary>
 ''' Same flow again for program keys: only Deleted entries are written, and KeyNo is recorded per
 ''' position.
 ''' </summary>
 Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
     ByVal fileName As String, ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
   DataHeader = New DataHeader(DataTypeEnum.ProgramKey)
   htIDTable = New Hashtable

   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())

   ' PROGRAMKEY Title
   fs.WriteLine(CProgramKey.GetPackageHeader())
   For Each oNode As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKey In oProgramKeyCollection
    If oNode.EditFlag = EEditFlag.Deleted Then
     fs.WriteLine(normalizedForPackageData(oNode.GetPackageDataRecord))
     Count = Count + 1
     htIDTable(Count) = oNode.KeyNo
    End If
   Next
   fs.WriteLine("@End")

   Return True
  Catch ex As Exception
   Return False
  Finally
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 ''' <summary>
 ''' Driven by SMimeList rather than by the collection. Each entry whose AddressType is "Abbr" is
 ''' resolved by AddressNo and written as an S/MIME record. No EditFlag is checked, so list order
 ''' sets the output order.
 ''' </summary>
 Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
   ByVal fileName As String, ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter.CSMimeSettingList, _
    ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Dim oAbbr As CAbbr
  Dim i As Integer

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
   DataHeader = New DataHeader(DataTypeEnum.AbbrSmime)
   htIDTable = New Hashtable

   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())

   ' ADDRESS,SMIME Title
   fs.WriteLine(CAbbr.GetSmimePackageHeader())

   For i = 0 To (SMimeList.Count - 1)
    ' This comparison is exact and case-sensitive, so "abbr" or "ABBR" entries are skipped, unlike
    ' the upper-cased check in the program-key variant.
    If SMimeList(i).AddressType = "Abbr" Then
     ' An AddressNo with no matching abbreviation is skipped without writing a record or advancing
     ' Count, so table positions stay aligned with the lines actually written.
     oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
     If (Not (oAbbr Is Nothing)) Then
      fs.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
      Count = Count + 1
      htIDTable(Count) = oAbbr.AbbrNo
     End If
    End If
   Next
   fs.WriteLine("@End")

   Return True
  Catch ex As Exception
   Return False
  Finally
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 ''' <summary>
 ''' Mirrors the abbreviation S/MIME writer for program keys: SMimeList entries of type ProgramKey
 ''' are resolved by KeyNo and written with CProgramKey's S/MIME header and records.
 ''' </summary>
 Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
   ByVal fileName As String, ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter.CSMimeSettingList, _
    ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Dim oAbbr As CProgramKey
  Dim i As Integer

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
   ' The data-type header is the same AbbrSmime value the abbreviation S/MIME file uses. Only the
   ' column header and the record content differ between the two files.
   DataHeader = New DataHeader(DataTypeEnum.AbbrSmime)
   htIDTable = New Hashtable

   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())
   ' ADDRESS,SMIME Title
   ' Program Keyデータ出力
   fs.WriteLine(CProgramKey.GetSmimePackageHeader())

   For i = 0 To (SMimeList.Count - 1)
    ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY" all match. A
    ' Nothing AddressType would throw here and end in False.
    If SMimeList(i).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then
     ' The variable is named oAbbr but holds a CProgramKey found by KeyNo. Nothing means no key
     ' with that number exists, and the entry is skipped.
     oAbbr = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)

     If (Not (oAbbr Is Nothing)) Then
      fs.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
      Count = Count + 1
      htIDTable(Count) = oAbbr.KeyNo
     End If
    End If
   Next

   fs.WriteLine("@End")
   Return True
  Catch ex As Exception
   Return False
  Finally
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 ''' <summary>
 ''' Writes photo records for abbreviations whose photo edit flag is Appended or Modified,
 ''' regardless of the abbreviation's own EditFlag.
 ''' </summary>
 Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, ByVal OapMinor As String, _
      ByVal inProductName As String, ByVal fileName As String, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbrCollection, _
      ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim PhotoData As String
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
   DataHeader = New DataHeader(DataTypeEnum.Photo)
   htIDTable = New Hashtable

   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())

   ' PHOTO Title
   fs.WriteLine(CAbbr.GetPhotoPackageHeader())
   For Each oNode As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr In oAbbrCollection
    ' OrElse stops at the first true test, so PhotoEditFlag is read a second time only when the
    ' photo is not Appended.
    If oNode.SendConfiguration.AddressInfo.PhotoEditFlag = EEditFlag.Appended OrElse _
     oNode.SendConfiguration.AddressInfo.PhotoEditFlag = EEditFlag.Modified Then

     PhotoData = oNode.SendConfiguration.AddressInfo.PhotoData
     ' The empty Then branch skips entries whose PhotoData is Nothing or zero-length. Such entries
     ' write no line and get no table entry, so the count can be smaller than the number of
     ' flagged photos.
     If PhotoData Is Nothing OrElse PhotoData.Length <= 0 Then
     Else
      fs.WriteLine(normalizedForPackageData(oNode.GetPhotoPackageDataRecord))
      Count = Count + 1
      ' The table key is the position among written photo records only. For example, if the first
      ' flagged entry has no data, the next written one becomes position 1.
      htIDTable(Count) = oNode.AbbrNo
     End If
    End If
   Next
   fs.WriteLine("@End")

   Return True
  Catch ex As Exception
   Return False
  Finally
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 ''' <summary>
 ''' Writes deleted tracking entries through GetPackageDataRecord(False). Unlike the other writers,
 ''' it keys each position by the track name string instead of a number.
 ''' </summary>
 Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
     ByVal fileName As String, ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean

  Dim FileHeader As FileHeader
  Dim DataHeader As DataHeader
  Dim fs As StreamWriter = Nothing
  Dim Count As Integer
  Count = 0

  Try
   FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
   DataHeader = New DataHeader(DataTypeEnum.Track)
   htIDTable = New Hashtable

   fs = New StreamWriter(fileName, False)
   fs.WriteLine(FileHeader.GetLine())
   fs.WriteLine(DataHeader.GetLine())

   ' TRACK Title
   fs.WriteLine(CTrackInfo.GetPackageHeader())
   For Each oNode As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo In oTrackInfoCollection
    If oNode.EditFlag = EEditFlag.Deleted Then
     fs.WriteLine(normalizedForPackageData(oNode.GetPackageDataRecord(False)))
     Count = Count + 1
     ' Values in htIDTable are TrackName strings taken from TrackSetting, so callers reading this
     ' table get names, not numeric IDs.
     htIDTable(Count) = oNode.TrackSetting.TrackName
    End If
   Next
   ' Closes the record block exactly as the other writers do, so one reader can process every file
   ' type this class produces.
   fs.WriteLine("@End")

   Return True
  Catch ex As Exception
   Return False
  Finally
   If Not (fs Is Nothing) Then
    Try
     fs.Close()
    Catch ex As Exception
    End Try
    fs = Nothing
   End If
  End Try

 End Function

 End Class

End Namespace
