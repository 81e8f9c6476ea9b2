' Converts device setting responses between XML and setting objects, and writes package data files
' listing entries to delete or photos to send. Each Set...Setting function loads an XML string and
' returns False when its section element is absent. Otherwise it copies each child element it
' finds into the ByRef object and returns True. GetPermanentSettingBoxMessage builds the Box XML
' fragment whose element paths SetBoxPermanentSetting reads back. Every Make... function writes a
' file with the same layout: file header, data header, column header, one line per selected
' record, then "@End". It also fills htIDTable, mapping each record's 1-based position in the file
' to the identifier of the entry written there.
Imports System.IO
Imports System.Text

Imports WELTAREL_SDK.Inter_MFP.DataConvert.WebAPI.Models

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.ExternalApplication.EA804
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Json
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Soap

Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV71.FromDeviceConfig
Imports DRADEVIO.bt.psa.v4.DataObjectV71.SmartPortalSettings

Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

Namespace Utility
    Partial Public Class CMessageUtility


        ''' <summary>
        ''' Response(XMLŒ`Ž®)‚ðBOX‚É‘Î‚·‚éÝ’èî•ñObject‚É•ÏŠ·
        ''' </summary>
        ''' <param name="xmlMessage">Response (XML Format)</param>
        ''' <param name="MessageNamespace">MessageNamespace)</param>
        ''' <param name="Box">CBox object </param>
        ''' <returns>If returnValue Is equal To True, then response contain any Box Setting Info; otherwise response doesn't contain any Box Setting Info or parsing fail</returns>
        ''' <remarks>[070413]</remarks>
        Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Box As CBox) As Boolean

            ' LoadXml runs before the Try, so malformed XML in xmlMessage raises an XmlException
            ' to the caller instead of producing False.
            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(xmlMessage)
            Dim XmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
            XmlNsMgr.AddNamespace("m", MessageNamespace)

            Try

                ' The section counts as present when a Box element exists anywhere in the
                ' document; with none, Box is left untouched and False is returned.
                If xmlDocument.SelectSingleNode("//Box") Is Nothing Then
                    Return False
                End If

                ' Each field is assigned only when its element exists, so fields absent from the
                ' response keep whatever value Box already held. The check is on the element but
                ' the read is on its text node, so an empty ScanToUsb element hands Nothing to
                ' isNullStr.
                If Not xmlDocument.SelectSingleNode("//UsbList/ScanToUsb") Is Nothing Then
                    Box.UsbList.ScanToUsb = isNullStr(xmlDocument.SelectSingleNode("//UsbList/ScanToUsb/text()", XmlNsMgr))
                End If

                If Not xmlDocument.SelectSingleNode("//UsbList/UsbPrint") Is Nothing Then
                    Box.UsbList.UsbPrint = isNullStr(xmlDocument.SelectSingleNode("//UsbList/UsbPrint/text()", XmlNsMgr))
                End If

                If Not xmlDocument.SelectSingleNode("//UsbList/UsbToBox") Is Nothing Then
                    Box.UsbList.UsbToBox = isNullStr(xmlDocument.SelectSingleNode("//UsbList/UsbToBox/text()", XmlNsMgr))
                End If

                ' True means the Box section was found, even if none of the three USB elements
                ' were present and nothing was changed.
                Return True

            Catch ex As Exception
                ' Errors while reading or assigning end here as False, for example when Box or
                ' Box.UsbList is Nothing; fields assigned before the error keep their new values.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' $XZ>XMLŒ`Ž®ƒfƒ[ƒ^‚©‚çÝ’èî•ñ‚ð‘O‰ñAÝ’è”SystemConnection‚ÉÝ’l‚·‚é
        ''' </summary>
        ''' <param name="xmlMessage">SystemConnection Setting XML data</param>
        ''' <param name="MessageNamespace">Response message namespace.</param>
        ''' <param name="SystemConnection">Ý’èî•ñ‚ðŠi”[‚·‚éSystemConnection</param>
        ''' <returns>Ý’èî•ñŽæ“¾Œ‹‰Ê</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemConnection As CSystemConnection) As Boolean

            ' As in the other readers, parsing happens outside the Try, so malformed XML is not
            ' turned into False.
            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim XmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
            XmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' Returns False without touching SystemConnection when no SystemConnection element
                ' exists anywhere in the document.
                If xmlDocument.SelectSingleNode("//SystemConnection") Is Nothing Then
                    Return False
                End If

                ' Unlike the Box reader, presence is tested on the text node, so an element that
                ' is present but empty leaves the property unchanged. A path starting with //
                ' selects the first matching node in document order if the response holds several.
                If Not xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") Is Nothing Then
                    SystemConnection.PrefixSuffix = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()") Is Nothing Then
                    SystemConnection.MobilePrint = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If

                ' True once the section element is found, regardless of how many of the two
                ' properties were set.
                Return True

            Catch ex As Exception
                ' A failure partway through leaves earlier assignments on SystemConnection in
                ' place.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Converts the response (XML format) into the BMLinks setting object
        ''' </summary>
        ''' <param name="xmlMessage">BMLinks Setting XML data</param>
        ''' <returns>If returnValue Is equal To True, then response contain any BMLinks Setting Info; otherwise response doesn't contain any BMLinks Setting Info or parsing fail</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Bmlinks As CBmlinksSetting) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(xmlMessage)
            Dim XmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
            XmlNsMgr.AddNamespace("m", MessageNamespace)

            Try

                ' Without a BmlinksSetting element nothing is read, SetupInfo included, and False
                ' is returned.
                If xmlDocument.SelectSingleNode("//BmlinksSetting") Is Nothing Then
                    Return False
                End If

                ' All twelve BmlinksSetting fields below follow one rule: each is assigned from
                ' its text node only when that node exists, otherwise left as it was. Port numbers
                ' and time-outs are copied as text; no numeric or range check is made here.
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") Is Nothing Then
                    Bmlinks.EnableBmlinks = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") Is Nothing Then
                    Bmlinks.EnablePrintSsl = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") Is Nothing Then
                    Bmlinks.SoapPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") Is Nothing Then
                    Bmlinks.TiffPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") Is Nothing Then
                    Bmlinks.SoapSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") Is Nothing Then
                    Bmlinks.TiffSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") Is Nothing Then
                    Bmlinks.ClientRequestTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") Is Nothing Then
                    Bmlinks.ClientResponseTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") Is Nothing Then
                    Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") Is Nothing Then
                    Bmlinks.PrintServiceName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") Is Nothing Then
                    Bmlinks.FriendlyName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") Is Nothing Then
                    Bmlinks.EnableNotification = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                End If

                ' SetupInfo is searched from the document root, not under BmlinksSetting, so the
                ' first SetupInfo anywhere in the response is the one read. When any of its
                ' children has text, Bmlinks.SetupInfo must be non-Nothing, or the Catch returns
                ' False.
                If Not xmlDocument.SelectSingleNode("//SetupInfo") Is Nothing Then
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Country/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Country = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Country/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Organization = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Branch = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Building/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Building = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Building/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Floor = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Block/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Block = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Block/text()"))
                    End If
                End If

                ' True as soon as BmlinksSetting exists, whether or not SetupInfo was present.
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Response(XMLŒ`Ž®)‚ðSSDP‚É‘Î‚·‚éÝ’èî•ñObject‚É•ÏŠ·
        ''' </summary>
        ''' <param name="xmlMessage">Response (XML Format)</param>
        ''' <param name="MessageNamespace">MessageNamespace)</param>
        ''' <param name="ssdp">CSsdpSetting object </param>
        ''' <returns>If returnValue Is equal To True, then response contain any SSDP Setting Info; otherwise response doesn't contain any SSDP Setting Info or parsing fail</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Ssdp As CSsdpSetting) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(xmlMessage)
            Dim XmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
            XmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' Returns False with no change to Ssdp when there is no SsdpSetting element.
                If xmlDocument.SelectSingleNode("//SsdpSetting") Is Nothing Then
                    Return False
                End If

                ' EnableSsdp and MulticastTtlValue are stored as text; no range for the TTL is
                ' enforced here.
                If Not xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") Is Nothing Then
                    Ssdp.EnableSsdp = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If

                If Not xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") Is Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        '
        '	BOX
        '

        ''' <summary>
        ''' BOXƒp[ƒ~ƒgÝ’èî•ñXMLˆêŠ‡’èŒ`‚µƒŒƒXƒ|ƒ“ƒXのxmlMessageを作る BOXƒp[ƒ~ƒgÝ’èî•ñXMLˆêŠ‡’èŒ`‚µƒŒƒXƒ|ƒ“ƒX‚ðì‚é
        ''' </summary>
        ''' <param name="Box">Write XML response create from Box object </param>
        ''' <param name="MessageNamespace">namespace of xml response (ex: //k:ResultData/k:PermanentSetting)</param>
        ''' <returns>xmlMessage in Format ResultData/PermanentSetting</returns>
        ''' <remarks>[20080601]</remarks>
        Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As CBox, ByVal MessageNamespace As String) As String

            ' Builds the fragment by string concatenation, with no XML declaration and no
            ' whitespace between tags. Example: with ScanToUsb "1", UsbPrint "0" and UsbToBox "1",
            ' and ToSafeHtml returning them unchanged, the result is
            ' <Box><UsbList><ScanToUsb>1</ScanToUsb><UsbPrint>0</UsbPrint><UsbToBox>1</UsbToBox></UsbList></Box>.
            Dim sbMessage As New StringBuilder

            'BOX
            sbMessage.Append("<Box>")

            'USB
            sbMessage.Append("<UsbList>")
            ' Element names and nesting match the paths read by SetBoxPermanentSetting, so
            ' renaming a tag on one side breaks the round trip. Each value passes through
            ' ToSafeHtml before being placed between the tags.
            sbMessage.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            sbMessage.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            sbMessage.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            sbMessage.Append("</UsbList>")

            'BOX
            sbMessage.Append("</Box>")

            Return sbMessage.ToString()

        End Function

        '
        '	ADRESS
        '

        ''' <summary>
        ''' Writes the package data file of the deleted abbreviation entries
        ''' </summary>
        ''' <param name="OapMajor">oap major version</param>
        ''' <param name="OapMinor">oap minor version</param>
        ''' <returns>True if the file was written</returns>
        ''' <remarks>[20080719]</remarks>
        Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

            ' Declared outside the Try so the Finally block can close the stream whether writing
            ' succeeded or threw.
            Dim swStream As StreamWriter = Nothing
            Try
                'ƒCƒ“ƒXƒ^ƒ“ƒX
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)
                Dim intNewDataRecord As Integer = 0
                ' The caller's table is replaced before the file is opened. On failure the caller
                ' therefore sees a new table holding only the records written before the error,
                ' possibly none.
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                ' Line order is fixed: the file header carries the OAP version and product name,
                ' then the data header naming the record type, the column header, the data lines
                ' and the "@End" terminator.
                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                ' The column header and each record below are both produced with the argument
                ' False.
                swStream.WriteLine(CAbbr.GetPackageHeader(False))

                ' Only entries whose EditFlag is Deleted are written. A collection with no deleted
                ' entries still yields a file with the three header lines and "@End", and
                ' htIDTable stays empty.
                For Each Abbr As CAbbr In oAbbrCollection
                    If Abbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        swStream.WriteLine(normalizedForPackageData(Abbr.GetPackageDataRecord(False)))
                        intNewDataRecord = intNewDataRecord + 1
                        ' Keys are Integer record positions starting at 1; values are AbbrNo.
                        ' Example: if the first and third of three entries are deleted, with
                        ' AbbrNo 5 and 9, two lines are written and the table holds 1→5 and 2→9.
                        ' Keys are boxed Integers, so a lookup with a Long or String 1 finds
                        ' nothing.
                        htIDTable(intNewDataRecord) = Abbr.AbbrNo
                    End If

                Next
                ' Written only after all records, so an exception before this line leaves a file
                ' on disk without the terminator.
                swStream.WriteLine("@End")
                Return True
            Catch ex As Exception
                ' Any I/O or record-building error yields False, and the partially written file is
                ' not deleted.
                Return False
            Finally
                ' Close runs on both the success and failure paths. Errors from Close are
                ' swallowed and do not change the True or False already chosen.
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Same file layout and return rules as MakeAbbrPackageDataForDelete, with GroupAbbr as the
        ''' data type and GroupAbbrNo as the value stored per record position.
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim swStream As StreamWriter = Nothing
            Try
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)
                Dim intNewDataRecord As Integer = 0
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                swStream.WriteLine(CGroupAbbr.GetPackageHeader(False))

                ' Records follow the collection's enumeration order, so position n in the file is
                ' the nth deleted group entry met.
                For Each GroupAbbr As CGroupAbbr In oGroupAbbrCollection
                    If GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        swStream.WriteLine(normalizedForPackageData(GroupAbbr.GetPackageDataRecord(False)))
                        intNewDataRecord = intNewDataRecord + 1
                        htIDTable(intNewDataRecord) = GroupAbbr.GroupAbbrNo
                    End If

                Next
                swStream.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Writes the deleted program keys in the same layout, storing each written KeyNo under its
        ''' 1-based record position.
        ''' </summary>
        Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim swStream As StreamWriter = Nothing
            Try
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)
                Dim intNewDataRecord As Integer = 0
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                swStream.WriteLine(CProgramKey.GetPackageHeader(False))

                For Each oProgramKey As CProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        swStream.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord(False)))
                        intNewDataRecord = intNewDataRecord + 1
                        htIDTable(intNewDataRecord) = oProgramKey.KeyNo
                    End If

                Next
                swStream.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Records come from the S/MIME setting list rather than from edit flags. Each item whose
        ''' AddressType is "Abbr" is looked up in oAbbrCollection by AddressNo, and that entry's
        ''' S/MIME record is written. The entry's EditFlag is not consulted.
        ''' </summary>
        Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As CSMimeSettingList, ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim swStream As StreamWriter = Nothing
            Try
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                Dim intNewDataRecord As Integer = 0
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                swStream.WriteLine(CAbbr.GetSmimePackageHeader(False))

                Dim oAbbr As CAbbr

                ' Record order follows SMimeList order, not collection order.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' The comparison is case-sensitive, so items typed "abbr" or "ABBR" are
                    ' skipped.
                    If SMimeList.Item(i).AddressType = "Abbr" Then
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
                        ' An AddressNo with no matching entry is skipped silently and takes no
                        ' record position. A list naming the same AddressNo twice writes that
                        ' entry twice, under two positions.
                        If oAbbr IsNot Nothing Then
                            swStream.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord(False)))
                            intNewDataRecord = intNewDataRecord + 1
                            htIDTable(intNewDataRecord) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                swStream.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function


        ''' <summary>
        ''' Program-key counterpart of MakeAbbrSmimePackageDataForDelete. Items are matched on
        ''' AddressType, looked up with ItemByKeyNo, and written with the program key's S/MIME
        ''' header and record format.
        ''' </summary>
        Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As CSMimeSettingList, ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim swStream As StreamWriter = Nothing
            Try
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                Dim intNewDataRecord As Integer = 0
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                swStream.WriteLine(CProgramKey.GetSmimePackageHeader(False))

                Dim oProgramKey As CProgramKey

                For i As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY"
                    ' all match.
                    If SMimeList.Item(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
                        ' Items whose AddressNo has no program key in oProgramKeyCollection are
                        ' skipped and take no record position.
                        If oProgramKey IsNot Nothing Then
                            swStream.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord(False)))
                            intNewDataRecord = intNewDataRecord + 1
                            htIDTable(intNewDataRecord) = oProgramKey.KeyNo
                        End If
                    End If
                Next

                swStream.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function

        'Add one new parameter "OapMinor"
        ''' <summary>
        ''' Writes the package data file of the abbreviation entries' photos
        ''' </summary>
        ''' <param name="OapMajor">oap major version</param>
        ''' <param name="OapMinor">oap minor version</param>
        ''' <returns>True if the file was written</returns>
        ''' <remarks>[20080719]</remarks>
        Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim swStream As StreamWriter = Nothing
            Try
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Photo)

                Dim strPhotoData As String
                Dim intNewDataRecord As Integer = 0
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                ' The photo header and the photo records below are both produced without the False
                ' argument the delete writers pass.
                swStream.WriteLine(CAbbr.GetPhotoPackageHeader())

                For Each oAbbr As CAbbr In oAbbrCollection
                    ' Selection uses the photo's own PhotoEditFlag, not the entry's EditFlag: only
                    ' Added or Modified qualify. An entry whose SendConfiguration or AddressInfo
                    ' is Nothing throws here, and the whole call returns False.
                    If oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Added OrElse oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Modified Then
                        strPhotoData = oAbbr.SendConfiguration.AddressInfo.PhotoData
                        ' A qualifying flag with Nothing or zero-length PhotoData writes no record
                        ' and takes no position. Example: with three Modified entries where the
                        ' second has empty PhotoData, positions 1 and 2 map to the first and third
                        ' AbbrNo.
                        If Not strPhotoData Is Nothing AndAlso strPhotoData.Length > 0 Then
                            swStream.WriteLine(normalizedForPackageData(oAbbr.GetPhotoPackageDataRecord))
                            intNewDataRecord = intNewDataRecord + 1
                            htIDTable(intNewDataRecord) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                swStream.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function

        '
        '	TRACKING
        '


        ''' <summary>
        ''' Writes the package data file of the deleted tracking accounts
        ''' </summary>
        ''' <param name="OapMajor">oap major version</param>
        ''' <returns>True if the file was written</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim swStream As StreamWriter = Nothing
            Try
                Dim hdHeaderData As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

                Dim intNewDataRecord As Integer = 0
                htIDTable = New Hashtable

                ' One íŽž!
                swStream = New StreamWriter(fileName, False)

                swStream.WriteLine(hdHeaderData.GetLine())
                swStream.WriteLine(dhDataHeader.GetLine())
                ' The tracking column header takes no argument, unlike the address headers above.
                swStream.WriteLine(CTrackInfo.GetPackageHeader)

                ' Only deleted tracking accounts are written, in collection order.
                For Each TrackInfo As CTrackInfo In oTrackInfoCollection
                    If TrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        swStream.WriteLine(normalizedForPackageData(TrackInfo.GetPackageDataRecord(False)))
                        intNewDataRecord = intNewDataRecord + 1
                        ' Here the table value is the TrackName string from TrackSetting rather
                        ' than a number, so callers read string values for this data type.
                        htIDTable(intNewDataRecord) = TrackInfo.TrackSetting.TrackName
                    End If
                Next

                swStream.WriteLine("@End")
                Return True

            Catch ex As Exception
                ' As in the other writers, the partly written file stays on disk when False is
                ' returned.
                Return False
            Finally
                If swStream IsNot Nothing Then
                    Try
                        swStream.Close()
                    Catch ex As Exception
                    End Try
                    swStream = Nothing
                End If
            End Try

        End Function

    End Class
End Namespace
