' Reads device settings out of XML setting messages into data objects, builds a small Box XML
' fragment, and writes PackageData files that list address-book, group, program-key, S/MIME, photo
' and track entries. Each of the three Set...Setting functions parses the message into its own
' XmlDocument and returns False when its container element is absent. When the container exists,
' it copies onto the ByRef object only those child values whose text node exists, passing each
' through isNullStr, so fields the message omits keep whatever the caller put there. Every Make...
' function follows one shape: it opens fileName for overwrite and writes the file header, the data
' header and a column header. It then appends one normalized record per selected entry, ends with
' "@End", and fills htIDTable so that record ordinal N, starting at 1, maps back to that entry's
' identifier. Exceptions inside the Try become a False return, and the writer is closed in Finally
' on every exit.
Imports System.Xml
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Set SystemConnection data from physical Setting message.
    ''' </summary>
    ''' <param name="xmlMessage">physical message of physical Setting</param>
    ''' <param name="SystemConnection">CSystemConnection object defined in DataObjectV64 or higher</param>
    ''' <returns>True: Normal end, False: Abnomal end</returns>
    Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                               ByRef SystemConnection As DataObjectV69.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean

        ' A new document is built on each call. LoadXml runs before the Try, so a message that is
        ' not well-formed XML raises XmlException to the caller instead of producing a False
        ' result.
        Dim xmlDocument As New XmlDocument
        ' With no resolver, loading the message does not fetch external DTDs or entities that the
        ' message refers to.
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode

        Try
            ' The leading // finds the first SystemConnection element at any depth. Because the
            ' path has no prefix, it matches only an element in no namespace. If no element
            ' matches, nothing is assigned and the result is False.
            xmlNode = xmlDocument.SelectSingleNode("//SystemConnection")
            If xmlNode Is Nothing Then
                Return False
            End If

            ' A field is copied only when its text node exists. An absent element, or an empty one
            ' such as <PrefixSuffix/>, has no text() child, so the property keeps its value from
            ' entry. For <PrefixSuffix>1</PrefixSuffix>, the text node passes through isNullStr
            ' and the result is stored.
            If xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                SystemConnection.PrefixSuffix = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
            End If
            If xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                SystemConnection.MobilePrint = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
            End If
            ' True is returned once the container exists, even if none of its children were
            ' present.
            Return True

        Catch ex As Exception
            ' Properties assigned before an exception stay on SystemConnection; only the return
            ' value reports the failure.
            xmlNode = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Set Bmlinks data from physical Setting message.
    ''' </summary>
    ''' <param name="xmlMessage">physical message of physical Setting</param>
    ''' <param name="Bmlinks">CBmlinksSetting object defined in DataObjectV69 or higher</param>
    ''' <returns>True: Normal end, False: Abnomal end</returns>
    Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                               ByRef Bmlinks As DataObjectV69.Device.AdminSetting.Network.CBmlinksSetting) As Boolean

        ' Parsing works as in SetSystemConnectionSetting: a malformed message throws from LoadXml
        ' outside the Try, and external resources are not resolved.
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode

        Try
            ' BmlinksSetting is required. Its absence is the only way, other than an exception, to
            ' get False.
            xmlNode = xmlDocument.SelectSingleNode("//BmlinksSetting")
            If xmlNode Is Nothing Then
                Return False
            End If

            ' The twelve fields below are independent. Each is overwritten only when its element
            ' has text, so a message carrying only SoapPortNo text changes SoapPortNo and leaves
            ' the other eleven as the caller set them.
            If xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
                Bmlinks.EnableBmlinks = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
                Bmlinks.EnablePrintSsl = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
                Bmlinks.SoapPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
                Bmlinks.TiffPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
                Bmlinks.SoapSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
                Bmlinks.TiffSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
                Bmlinks.ClientRequestTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
                Bmlinks.ClientResponseTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
                Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
                Bmlinks.PrintServiceName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
                Bmlinks.FriendlyName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
            End If
            If xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
                Bmlinks.EnableNotification = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
            End If

            ' SetupInfo is optional, and the function still returns True without it. The // path
            ' picks the first SetupInfo anywhere in the message, not necessarily one inside
            ' BmlinksSetting. xmlNode is reused here, so the BmlinksSetting node found earlier is
            ' no longer held.
            xmlNode = xmlDocument.SelectSingleNode("//SetupInfo")
            If xmlNode IsNot Nothing Then
                ' The six address parts follow the same present-text rule as the fields above,
                ' each written into Bmlinks.SetupInfo.
                If xmlDocument.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Country = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Country/text()"))
                End If
                If xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Organization = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()"))
                End If
                If xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Branch = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()"))
                End If
                If xmlDocument.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Building = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Building/text()"))
                End If
                If xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Floor = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()"))
                End If
                If xmlDocument.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Block = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Block/text()"))
                End If
            End If

            ' Reaching this line means the container was found; missing fields or a missing
            ' SetupInfo do not change the result.
            Return True

        Catch ex As Exception
            ' Fields set before the exception are kept on Bmlinks.
            xmlNode = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Set Ssdp data from physical Setting message.
    ''' </summary>
    ''' <param name="xmlMessage">physical message of physical Setting</param>
    ''' <param name="Ssdp">CSsdpSetting object defined in DataObjectV69 or higher</param>
    ''' <returns>True: Normal end, False: Abnomal end</returns>
    Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                               ByRef Ssdp As DataObjectV69.Device.AdminSetting.Network.CSsdpSetting) As Boolean

        ' The parse setup is the same as in the other Set functions; only the container name and
        ' the two fields differ.
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode

        Try
            ' SsdpSetting is required. When it is missing, neither field is touched and the result
            ' is False.
            xmlNode = xmlDocument.SelectSingleNode("//SsdpSetting")
            If xmlNode Is Nothing Then
                Return False
            End If

            ' The two fields are read separately, so either can be updated without the other. For
            ' example, a message with only MulticastTtlValue text leaves EnableSsdp unchanged.
            If xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                Ssdp.EnableSsdp = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
            End If

            If xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                Ssdp.MulticastTtlValue = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
            End If

            ' True is returned whenever the container exists, whether zero, one or both fields
            ' were present.
            Return True

        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

#Region " GetPermanentSettingBoxMessage "

    ''' <summary>
    ''' Builds the Box fragment by string concatenation rather than through XmlDocument, so the
    ''' element names and their order (ScanToUsb, UsbPrint, UsbToBox) are fixed here. Each value
    ''' goes through ToSafeHtml before being placed between its tags. There is no Try, so any
    ''' exception propagates to the caller.
    ''' </summary>
    Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As DataObjectV69.Device.AdminSetting.Permanent.CBox, ByVal MessageNamespace As String) As String
        Dim sb As StringBuilder

        sb = New StringBuilder
        ' The wrapper tags are written as literals around the three values, so opening and closing
        ' tags must be kept balanced by hand.
        sb.Append("<Box><UsbList>")
        sb.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb))) '//設定
        sb.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint))) '//設定
        sb.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox))) '//設定
        sb.Append("</UsbList></Box>")

        Return sb.ToString
    End Function

#End Region

#Region " MakePackageData "

    ''' <summary>
    ''' Method for making Abbr. PackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">Lib Major No.</param>
    ''' <param name="OapMinor">Lib Minor No.</param>
    ''' <param name="productName">Product name</param>
    ''' <param name="fileName">PackageData filename to be made.</param>
    ''' <param name="oAbbrCollection">CAbbrCollection Object creted by DataObjectV20 or higher.</param>
    ''' <param name="htIDTable">Hashtable object for conversion beween order of created data and ID number.</param>
    ''' <returns>True: Normal End, False: Abnormal End</returns>
    Public Shared Function MakeAbbrPackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal productName As String, _
            ByVal fileName As String, _
            ByVal oAbbrCollection As Address.CAbbrCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean
        ' recordCount numbers only the records actually written. It serves as the key into
        ' htIDTable and ends equal to the number of records in the file.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader

        recordCount = 0
        Try
            ' Both headers are built inside the Try, so an exception from either constructor
            ' returns False before the file is opened.
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    productName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.Abbr _
                )
            ' htIDTable is replaced with a new table before writing, which discards the caller's
            ' previous contents. If an exception occurs before this line, the caller's table is
            ' left as it was.
            htIDTable = New Hashtable
            ' Append is False, so an existing file at fileName is overwritten rather than
            ' extended.
            sw = New System.IO.StreamWriter(fileName, False)
            ' The lines are written in this order: file header, data header, the column header
            ' from CAbbr.GetPackageHeader, the records, then @End.
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            sw.WriteLine(Address.CAbbr.GetPackageHeader())
            ' Only entries flagged Deleted are written; any other flag is skipped without using a
            ' record number. For entries [Deleted AbbrNo 12, another flag, Deleted AbbrNo 7], the
            ' file gets two records and htIDTable becomes {1: 12, 2: 7}.
            For Each objOneData As Address.CAbbr In oAbbrCollection
                If objOneData.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    ' The record passes through normalizedForPackageData before it is written. The
                    ' counter rises after the write, so the first key is 1.
                    sw.WriteLine(normalizedForPackageData(objOneData.GetPackageDataRecord()))
                    recordCount = recordCount + 1
                    htIDTable(recordCount) = objOneData.AbbrNo
                End If
            Next
            ' @End is written even when no entry is Deleted. That case gives a file of three
            ' header lines plus the marker, an empty htIDTable, and a True result.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            ' A failure inside the loop leaves a partly written file without @End and a partly
            ' filled htIDTable; only the False result reports it.
            Return False
        Finally
            ' The writer is closed on every path, including after Return True. An exception from
            ' Close is swallowed so it cannot replace the function's result.
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Method for making Group Abbr. PackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">Lib Major No.</param>
    ''' <param name="OapMinor">Lib Minor No.</param>
    ''' <param name="inProductName">Product name</param>
    ''' <param name="fileName">PackageData filename to be made.</param>
    ''' <param name="oGroupAbbrCollection">CGroupAbbrCollection Object creted by DataObjectV20 or higher.</param>
    ''' <param name="htIDTable">Hashtable object for conversion beween order of created data and ID number.</param>
    ''' <returns>True: Normal End, False: Abnormal End</returns>
    Public Shared Function MakeGroupAbbrPackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oGroupAbbrCollection As Address.CGroupAbbrCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean
        ' Same layout, numbering and error handling as MakeAbbrPackageDataForDelete, but with the
        ' GroupAbbr data type and the CGroupAbbr column header.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader

        recordCount = 0
        Try
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    inProductName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.GroupAbbr _
                )
            htIDTable = New Hashtable
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            sw.WriteLine(Address.CGroupAbbr.GetPackageHeader())
            For Each objOneData As Address.CGroupAbbr In oGroupAbbrCollection
                ' Only Deleted group entries are written, and htIDTable maps each record ordinal
                ' to GroupAbbrNo.
                If objOneData.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(objOneData.GetPackageDataRecord()))
                    recordCount = recordCount + 1
                    htIDTable(recordCount) = objOneData.GroupAbbrNo
                End If
            Next
            ' The end marker is written even when no group entry was Deleted.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Method for making ProgramKey PackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">Lib Major No.</param>
    ''' <param name="OapMinor">Lib Minor No.</param>
    ''' <param name="inProductName">Product name</param>
    ''' <param name="fileName">PackageData filename to be made.</param>
    ''' <param name="oProgramKeyCollection">CProgramKeyCollection Object creted by DataObjectV20 or higher.</param>
    ''' <param name="htIDTable">Hashtable object for conversion beween order of created data and ID number.</param>
    ''' <returns>True: Normal End, False: Abnormal End</returns>
    Public Shared Function MakeProgramPackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oProgramKeyCollection As Address.CProgramKeyCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean
        ' Same layout, numbering and error handling as MakeAbbrPackageDataForDelete, but with the
        ' ProgramKey data type and the CProgramKey column header.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader

        recordCount = 0
        Try
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    inProductName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.ProgramKey _
                )
            htIDTable = New Hashtable
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            sw.WriteLine(Address.CProgramKey.GetPackageHeader())
            For Each objOneData As Address.CProgramKey In oProgramKeyCollection
                ' Only Deleted program keys are written, and htIDTable maps each record ordinal to
                ' KeyNo.
                If objOneData.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(objOneData.GetPackageDataRecord()))
                    recordCount = recordCount + 1
                    htIDTable(recordCount) = objOneData.KeyNo
                End If
            Next
            ' The end marker is written even when no program key was Deleted.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Method for making Abbr SMime PackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">Lib Major No.</param>
    ''' <param name="OapMinor">Lib Minor No.</param>
    ''' <param name="inProductName">Product name</param>
    ''' <param name="fileName">PackageData filename to be made.</param>
    ''' <param name="SMimeList">CSMimeSettingList Object creted by DataObjectV28 or higher.</param>
    ''' <param name="oAbbrCollection">CAbbrCollection Object creted by DataObjectV20 or higher.</param>
    ''' <param name="htIDTable">Hashtable object for conversion beween order of created data and ID number.</param>
    ''' <returns>True: Normal End, False: Abnormal End</returns>
    Public Shared Function MakeAbbrSmimePackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal SMimeList As Address.Parameter.CSMimeSettingList, _
            ByVal oAbbrCollection As Address.CAbbrCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean

        ' Unlike the writers above, selection here is driven by SMimeList rather than EditFlag.
        ' Records follow the order of the list, and oAbbrCollection supplies their contents.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader

        recordCount = 0
        Try
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    inProductName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.AbbrSmime _
                )
            htIDTable = New Hashtable
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            ' The column header comes from GetSmimePackageHeader, matching the
            ' GetSmimePackageDataRecord rows written below.
            sw.WriteLine(Address.CAbbr.GetSmimePackageHeader())

            Dim objOneData As Address.CAbbr = Nothing

            Dim index As Integer
            Dim sTempName As String = ""
            index = 0
            ' Entries are read by index from 0 to Count - 1. An empty list skips the loop and
            ' yields a file with only the headers and @End.
            For i As Integer = 0 To SMimeList.Count - 1
                ' The comparison with "Abbr" is exact and case-sensitive, so an AddressType
                ' spelled any other way is skipped.
                If SMimeList(i).AddressType = "Abbr" Then '暫定 hutsuu
                    ' AddressNo is looked up as an abbreviation number. When oAbbrCollection has
                    ' no such entry, the S/MIME entry is skipped without using a record number. If
                    ' SMimeList names the same AddressNo twice, two records and two keys with the
                    ' same AbbrNo result.
                    objOneData = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                    If objOneData Is Nothing Then
                        Continue For
                    End If
                    sw.WriteLine(normalizedForPackageData(objOneData.GetSmimePackageDataRecord()))
                    recordCount = recordCount + 1
                    ' The ordinal key matches the record just written, so the caller can map
                    ' record N back to its AbbrNo.
                    htIDTable(recordCount) = objOneData.AbbrNo
                End If
            Next

            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Method for making ProgramKey SMime PackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">Lib Major No.</param>
    ''' <param name="OapMinor">Lib Minor No.</param>
    ''' <param name="inProductName">Product name</param>
    ''' <param name="fileName">PackageData filename to be made.</param>
    ''' <param name="SMimeList">CSMimeSettingList Object creted by DataObjectV28 or higher.</param>
    ''' <param name="oProgramKeyCollection">CProgramKeyCollection Object creted by DataObjectV20 or higher.</param>
    ''' <param name="htIDTable">Hashtable object for conversion beween order of created data and ID number.</param>
    ''' <returns>True: Normal End, False: Abnormal End</returns>
    Public Shared Function MakeProgramKeySmimePackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal SMimeList As Address.Parameter.CSMimeSettingList, _
            ByVal oProgramKeyCollection As Address.CProgramKeyCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean

        ' Mirrors MakeAbbrSmimePackageDataForDelete, but matches program-key entries in SMimeList
        ' and looks them up in oProgramKeyCollection by key number.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader

        recordCount = 0
        Try
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    inProductName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.AbbrSmime _
                )
            htIDTable = New Hashtable
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            sw.WriteLine(Address.CProgramKey.GetSmimePackageHeader())

            Dim objOneData As Address.CProgramKey = Nothing

            Dim index As Integer
            Dim sTempName As String = ""
            index = 0
            For i As Integer = 0 To SMimeList.Count - 1
                ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY" all
                ' match. A Nothing AddressType would throw here, ending the function with False.
                If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    ' When no program key has this AddressNo, the entry is skipped and recordCount
                    ' stays unchanged.
                    objOneData = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                    If objOneData Is Nothing Then
                        Continue For
                    End If
                    sw.WriteLine(normalizedForPackageData(objOneData.GetSmimePackageDataRecord()))
                    recordCount = recordCount + 1
                    ' htIDTable maps the record ordinal to KeyNo, in SMimeList order.
                    htIDTable(recordCount) = objOneData.KeyNo
                End If
            Next

            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Method for making Abbr. Photo PackageData.
    ''' </summary>
    Public Shared Function MakeAbbrPhotoPackageData( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oAbbrCollection As Address.CAbbrCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean
        ' Selection depends on the photo edit flag, not EditFlag. An entry is written when its
        ' photo was Modified or Appended and it still holds photo data.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader
        ' imageData is read only to check that the entry has photo content; the record itself
        ' comes from GetPhotoPackageDataRecord.
        Dim imageData As String

        recordCount = 0
        Try
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    inProductName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.Photo _
                )
            htIDTable = New Hashtable
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            sw.WriteLine(Address.CAbbr.GetPhotoPackageHeader())
            For Each objOneData As Address.CAbbr In oAbbrCollection
                ' Photo flags other than Modified and Appended, including Deleted, are ignored.
                If objOneData.SendConfiguration.AddressInfo.PhotoEditFlag _
                    = Common.CEnumDefine.EEditFlag.Modified _
                    OrElse objOneData.SendConfiguration.AddressInfo.PhotoEditFlag _
                    = Common.CEnumDefine.EEditFlag.Appended Then '暫定

                    '本当はこの方法だとアドレス帳表示されたときのみしか使えない。
                    imageData = objOneData.SendConfiguration.AddressInfo.PhotoData

                    ' Nothing and "" are both skipped without using a record number. For [Appended
                    ' with data AbbrNo 4, Modified with "" AbbrNo 6, Modified with data AbbrNo 8],
                    ' two records are written and htIDTable becomes {1: 4, 2: 8}.
                    If Not imageData Is Nothing AndAlso imageData.Length > 0 Then
                        sw.WriteLine(normalizedForPackageData(objOneData.GetPhotoPackageDataRecord()))
                        recordCount = recordCount + 1
                        htIDTable(recordCount) = objOneData.AbbrNo
                    End If
                End If

            Next
            ' The end marker closes the file even when no entry had a changed photo.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Method for making Track PackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">Lib Major No.</param>
    ''' <param name="OapMinor">Lib Minor No.</param>
    ''' <param name="inProductName">Product name</param>
    ''' <param name="fileName">PackageData filename to be made.</param>
    ''' <param name="oTrackInfoCollection">CTrackInfoCollection Object creted by DataObjectV20 or higher.</param>
    ''' <param name="htIDTable">Hashtable object for conversion beween order of created data and ID number.</param>
    ''' <returns>True: Normal End, False: Abnormal End</returns>
    Public Shared Function MakeTrackPackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oTrackInfoCollection As DataObjectV69.Device.UserAuth.CTrackInfoCollection, _
            ByRef htIDTable As Hashtable _
        ) As Boolean
        ' Same layout, numbering and error handling as the address writers, with the Track data
        ' type and track entries from the user-auth collection.
        Dim recordCount As Integer
        Dim sw As System.IO.StreamWriter = Nothing
        Dim dataheader As PackageData.DataHeader
        Dim fileheader As PackageData.FileHeader

        recordCount = 0
        Try
            fileheader = New PackageData.FileHeader( _
                    OapMajor, _
                    OapMinor, _
                    inProductName _
                )
            dataheader = New PackageData.DataHeader( _
                    PackageData.CCommon.DataTypeEnum.Track _
                )
            htIDTable = New Hashtable
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileheader.GetLine())
            sw.WriteLine(dataheader.GetLine())
            ' The column header comes from CTrackInfo, so it must match the rows produced by
            ' GetPackageDataRecord below.
            sw.WriteLine(DataObjectV69.Device.UserAuth.CTrackInfo.GetPackageHeader())
            For Each objOneData As DataObjectV69.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                ' Only Deleted track entries are written; entries with any other flag are skipped.
                If objOneData.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(objOneData.GetPackageDataRecord(False)))
                    recordCount = recordCount + 1
                    ' The value stored is TrackSetting.TrackName, not an Abbr or Key number as in
                    ' the other writers, so callers reading this table get that value per record
                    ' ordinal.
                    htIDTable(recordCount) = objOneData.TrackSetting.TrackName
                End If
            Next
            ' The end marker is written even when no track entry was Deleted.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The writer is closed on every exit, and any exception from Close is swallowed as in
            ' the other writers.
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

#End Region

End Class
End Namespace
