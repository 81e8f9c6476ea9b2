' Parses device response XML into the SDK's permanent-setting data objects. Each Set function
' loads the message into an XmlDocument with XmlResolver cleared and writes its result through a
' ByRef argument. Elements are found with document-wide // XPath queries. Whole groups or list
' items are turned into objects by XmlSerializer from their OuterXml, and each item's Copy is
' added to a freshly cleared or recreated collection. Most functions report success as a Boolean,
' while SetUserList returns the number of users read. LoadXml runs before any Try block in every
' function, so malformed XML surfaces as an exception rather than a False or 0 result.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.PrintServerV63
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Exceptions
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.SdkLibV2.utility
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Diagnostics

Namespace Utility

  Partial Public Class CMessageUtility


    ''' <summary>
    ''' Fills Tsi from the first TsiConfiguration element. When there is none, it returns True and
    ''' leaves Tsi unchanged. Enable and NotExistSpecifiedBox are required; a missing one throws
    ''' inside the Try and becomes a False result.
    ''' </summary>
    Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As DataObjectV62.Device.AdminSetting.Permanent.CTsi) As Boolean
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode
      Dim TsiNode As XmlNode
      Dim xmlNodeList As XmlNodeList
      Dim xmlNodeList2 As XmlNodeList
      Dim Cnt As Integer
      Dim Cnt2 As Integer

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)
      xmlNode = doc.SelectSingleNode("//TsiConfiguration")

      Try
        Cnt = 0
        Cnt2 = 0

        If xmlNode Is Nothing = False Then
          Tsi.Enable = doc.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlNsMgr).Value
          Tsi.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlNsMgr).Value
          ' PrintAfterReceived is optional at this level and is copied only when present. Under
          ' TsiConfiguration2, Enable, NotExistSpecifiedBox and PrintAfterReceived are all
          ' required.
          TsiNode = doc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", xmlNsMgr)
          If TsiNode IsNot Nothing Then
            Tsi.PrintAfterReceived = TsiNode.InnerText
          End If

          'TSI Setting IP-Fax
          TsiNode = doc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", xmlNsMgr)

          If Not TsiNode Is Nothing Then
            Tsi.TsiConfiguration2.Enable = doc.SelectSingleNode("//TsiConfiguration2/Enable/text()", xmlNsMgr).Value
            Tsi.TsiConfiguration2.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", xmlNsMgr).Value
            Tsi.TsiConfiguration2.PrintAfterReceived = doc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", xmlNsMgr).Value
            xmlNodeList2 = doc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")

            ' The IP-fax list is rebuilt from scratch, so entries from earlier calls are discarded
            ' even when no Tsi items follow.
            Tsi.TsiConfiguration2.TsiList = Nothing
            Tsi.TsiConfiguration2.TsiList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiCollection
            For Each tmpTsiNode As XmlNode In xmlNodeList2
              Dim TsiSetting As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting
              ' Destination and Index must exist in every item. These values, and TsiInfo, are
              ' read by hand first. If the wrapper deserialization below returns an object, it
              ' replaces TsiSetting entirely, so the hand-read values survive only when it returns
              ' Nothing.
              TsiSetting.Destination = tmpTsiNode.SelectSingleNode("Destination", xmlNsMgr).InnerText
              TsiSetting.Index = tmpTsiNode.SelectSingleNode("Index", xmlNsMgr).InnerText
              xmlNode = tmpTsiNode.SelectSingleNode("TsiInfo/text()", xmlNsMgr)
              If xmlNode Is Nothing = False Then
                TsiSetting.TsiInfo = xmlNode.Value
              End If

              Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
              ' The item's children are re-rooted under a CTsiSetting element. For example,
              ' <Tsi><Index>1</Index>…</Tsi> is read as
              ' <CTsiSetting><Index>1</Index>…</CTsiSetting>.
              Dim o As Object = oXS.Deserialize(New StringReader("<CTsiSetting>" & tmpTsiNode.InnerXml & "</CTsiSetting>"))
              If Not (o Is Nothing) Then
                TsiSetting = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
              End If
              Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())
              Cnt2 += 1
            Next
          End If
          'TSI Setting Fax
          xmlNodeList = doc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
          ' The fax list is recreated in the same way. The path TsiConfiguration/TsiList/Tsi does
          ' not reach the items under TsiConfiguration2, because that step names a different
          ' element.
          Tsi.TsiList = Nothing
          Tsi.TsiList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiCollection
          For Each tmpTsiNode As XmlNode In xmlNodeList
            Dim TsiSetting As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting
            TsiSetting.Destination = tmpTsiNode.SelectSingleNode("Destination", xmlNsMgr).InnerText
            TsiSetting.Index = tmpTsiNode.SelectSingleNode("Index", xmlNsMgr).InnerText
            xmlNode = tmpTsiNode.SelectSingleNode("TsiInfo/text()", xmlNsMgr)
            If xmlNode Is Nothing = False Then
              TsiSetting.TsiInfo = xmlNode.Value
            End If
            Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
            Dim o As Object = oXS.Deserialize(New StringReader("<CTsiSetting>" & tmpTsiNode.InnerXml & "</CTsiSetting>"))
            If Not (o Is Nothing) Then
              TsiSetting = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
            End If
            Tsi.TsiList.Add(TsiSetting.Copy())
            Cnt += 1
          Next
        End If

        ' Reaching this line means every required node was found. Any exception, including a
        ' failed deserialization, returns False and can leave Tsi partly updated.
        Return True
      Catch ex As Exception
        xmlNode = Nothing
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Set Common Paper Handling to CommonPaperHandling Object from XML
    ''' </summary>
    Public Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CommonPaperHandling As DataObjectV62.Device.AdminSetting.Permanent.CCommonPaperHandling) As Boolean
      ' There is no Try here. Without a CommonPaperHandling element, xmlNode is Nothing and the
      ' OuterXml access throws to the caller.
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)
      xmlNode = doc.SelectSingleNode("//CommonPaperHandling")

      ' The XmlRootAttribute tells the serializer that the fragment's root element is named
      ' CommonPaperHandling.
      Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.CCommonPaperHandling), New XmlRootAttribute("CommonPaperHandling"))
      Dim o As Object = oXS.Deserialize(New StringReader(xmlNode.OuterXml))
      If Not (o Is Nothing) Then
        ' On success the ByRef argument is replaced by the newly deserialized object; the caller's
        ' original instance is not filled in.
        CommonPaperHandling = CType(o, DataObjectV62.Device.AdminSetting.Permanent.CCommonPaperHandling)
        Return True
      End If
      Return False
    End Function

    ''' <summary>
    ''' Set Permanent Fax Setting to Fax Object from XML
    ''' </summary>
    Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As DataObjectV62.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
      ' The first Fax element in the message is deserialized whole into a new CPermanentFax, which
      ' replaces the ByRef argument. There is no Try, so a missing element makes the OuterXml
      ' access throw.
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)
      xmlNode = doc.SelectSingleNode("//Fax")

      Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.CPermanentFax))
      Dim o As Object = oXS.Deserialize(New StringReader(xmlNode.OuterXml))
      If Not (o Is Nothing) Then
        fax = CType(o, DataObjectV62.Device.AdminSetting.Permanent.CPermanentFax)
        Return True
      End If
      Return False
    End Function

    ''' <summary>
    '''  Set File List Stamp Setting to FileListStamp Object from XML
    ''' </summary>
    ''' <remarks>Executed function after GET command (GetFileListStampSetting)</remarks>
    Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As DataObjectV62.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode
      Dim xmlNodeList As XmlNodeList
      Dim Cnt As Integer = 0
      Dim RegistFileStamp As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)

      Try
        xmlNodeList = doc.SelectNodes("//StampList/Stamp")

        ' The list is cleared before parsing, so a False result can leave it holding only the
        ' stamps read before the failure. For example, with three Stamp nodes and a failure on the
        ' third, two remain.
        FileListStamp.RegistFileStampList.Clear()

        For Each xmlItemNode As XmlNode In xmlNodeList

          xmlNode = xmlItemNode
          RegistFileStamp = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp

          Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
          ' Each Stamp element's own OuterXml is deserialized, so list order follows the document
          ' order of //StampList/Stamp.
          Dim o As Object = oXS.Deserialize(New StringReader(xmlNode.OuterXml))
          If Not (o Is Nothing) Then
            RegistFileStamp = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
          Else
            Return False
          End If
          FileListStamp.RegistFileStampList.Add(RegistFileStamp.Copy())

          Cnt += 1
        Next

        Return True

      Catch ex As Exception
        xmlNode = Nothing
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Set Scan Setting to Scan Object from XML
    ''' </summary>
    Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As DataObjectV62.Device.AdminSetting.Permanent.CScan) As Boolean
      ' Deserializes the first Scan element whole, then rebuilds the content, subject, prefix and
      ' suffix lists from their InfoList/Info elements. There is no Try, so a missing Scan element
      ' or a failed deserialization throws.
      Dim doc As New XmlDocument
      Dim doc2 As New XmlDocument
      ' PreserveWhitespace on doc2 keeps the spacing and line breaks inside each ContentInfo
      ' fragment when it is reloaded and written back out for deserialization.
      doc2.PreserveWhitespace = True
      Dim xmlNsMgr As XmlNamespaceManager

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)

      Dim xmlNode As XmlNode = doc.SelectSingleNode("//Scan")
      Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.CScan))
      Dim o As Object = oXS.Deserialize(New StringReader(xmlNode.OuterXml))
      If Not (o Is Nothing) Then
        Scan = CType(o, DataObjectV62.Device.AdminSetting.Permanent.CScan)

        '--Deserialize ContentSettingList --  
        Dim xmlNodeList As XmlNodeList
        ' Content items are read from ContentInfoList/ContentInfo, the element names the
        ' differential Scan message produces after its Setting-to-Info renaming.
        xmlNodeList = doc.SelectNodes("//Scan/ContentInfoList/ContentInfo")

        Scan.ContentSettingList = Nothing
        Scan.ContentSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
        For Each tmpNode As XmlNode In xmlNodeList
          Dim ContentSetting As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CContentSetting
          xmlNode = tmpNode
          ' doc2 is reused for every item; LoadXml replaces its previous content each time.
          doc2.LoadXml(tmpNode.OuterXml)
          oXS = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CContentSetting))
          o = oXS.Deserialize(New StringReader(doc2.OuterXml))
          ContentSetting = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CContentSetting)

          '----------------------------
          'Set Content to Scan object 
          '----------------------------

          Dim ContentTmp As String = ""
          ' A Content with only bare LF line breaks is converted to CRLF, so a\nb becomes a\r\nb.
          ' If it already contains a CRLF anywhere, it is left as it is, including any bare LFs in
          ' mixed text.
          ContentTmp = ContentSetting.Content

          'replace \n with \r\n
          If ContentTmp IsNot Nothing AndAlso
          ContentTmp.Length > 0 AndAlso
          InStr(ContentTmp, vbCrLf) = 0 Then
            ContentTmp = ContentTmp.Replace(vbLf, vbCrLf)
          End If

          '--------------------------------------------------------------
          ContentSetting.Content = ContentTmp
          Scan.ContentSettingList.Add(ContentSetting.Copy())
        Next

        '--Deserialize SubjectSettingList --  
        xmlNodeList = doc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
        ' Each remaining list is replaced by a new collection even when no matching elements
        ' exist. Whatever the first deserialization put there is discarded, and the list may end
        ' up empty.
        Scan.SubjectSettingList = Nothing
        Scan.SubjectSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
        For Each sld As XmlNode In xmlNodeList
          Dim SubjectSetting As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
          oXS = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
          o = oXS.Deserialize(New StringReader(sld.OuterXml))
          SubjectSetting = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)

          Scan.SubjectSettingList.Add(SubjectSetting.Copy())
        Next

        '--Deserialize PrefixSettingList --  
        xmlNodeList = doc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
        Scan.PrefixSettingList = Nothing
        Scan.PrefixSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
        For Each pld As XmlNode In xmlNodeList
          Dim PrefixSetting As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
          oXS = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
          o = oXS.Deserialize(New StringReader(pld.OuterXml))
          PrefixSetting = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
          Scan.PrefixSettingList.Add(PrefixSetting.Copy())
        Next

        '--Deserialize SuffixSettingList --  
        xmlNodeList = doc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
        Scan.SuffixSettingList = Nothing
        Scan.SuffixSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
        For Each sfld As XmlNode In xmlNodeList
          Dim SuffixSetting As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
          oXS = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
          o = oXS.Deserialize(New StringReader(sfld.OuterXml))
          SuffixSetting = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
          Scan.SuffixSettingList.Add(SuffixSetting.Copy())
        Next

        '--Deserialize SearchablePdfLanguageList -- 
        Dim ArraySize As Integer = 0
        xmlNode = doc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
        ' SearchablePdfLanguageList/ArraySize must exist, or CInt on the Nothing node throws. The
        ' language list is rebuilt only when the size is above zero; otherwise the value from the
        ' first deserialization stays.
        ArraySize = CInt(xmlNode.InnerText)
        If ArraySize > 0 Then
          xmlNodeList = doc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
          Scan.SearchablePdfLanguageList = Nothing
          Scan.SearchablePdfLanguageList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
          For Each sfld As XmlNode In xmlNodeList
            Dim SearchablePdfLanguage As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
            oXS = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
            o = oXS.Deserialize(New StringReader(sfld.OuterXml))
            SearchablePdfLanguage = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
            Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguage.Copy())
          Next
        End If

        ' The converter runs after every list is in place, as the last step before reporting
        ' success.
        CAddressConverter.SetToScanSettingFromSdk(Scan)

        Return True
      End If
      Return False
    End Function

    ''' <summary>
    ''' Set Header and Footer stamp Setting to StampList Object from XML
    ''' </summary>
    Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As DataObjectV62.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode
      Dim xmlNodeList As XmlNodeList
      Dim Cnt As Integer = 0
      Dim HeaderFooterStampInf As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)
      Try
        xmlNodeList = doc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")

        ' The stamp list is cleared first, so a failure part way leaves only the stamps already
        ' added in this call.
        HeaderFooterInf.HeaderFooterStampList.Clear()
        For Each xmlItemNode As XmlNode In xmlNodeList

          ' SelectNodes with // from an item node still searches the whole document. Item(Cnt)
          ' therefore picks the Cnt-th HeaderFooterStamp in document order; for example, the third
          ' pass reads index 2.
          xmlNode = xmlItemNode.SelectNodes("//HeaderFooterStamp").Item(Cnt)
          HeaderFooterStampInf = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp

          Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
          Dim o As Object = oXS.Deserialize(New StringReader(xmlNode.OuterXml))
          If Not (o Is Nothing) Then
            HeaderFooterStampInf = CType(o, DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
          Else
            Return False
          End If
          HeaderFooterInf.HeaderFooterStampList.Add(HeaderFooterStampInf.Copy())

          Cnt += 1
        Next

        Return True

      Catch ex As Exception
        xmlNode = Nothing
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Set Network Fax to NetworkFax object from XML
    ''' </summary>
    Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef networkFax As DataObjectV62.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)

      '//---If NoError is not included in response XML(All value is default)
      xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
      ' When the setting element is absent, setting TypeInfo to None is the only change made, and
      ' the call succeeds without reading anything else.
      If xmlNode Is Nothing Then
        networkFax.NetworkFaxSetting.TypeInfo = "None"

        Return True
      End If

      ' From here each required value is checked in turn, and the first missing one returns False,
      ' leaving earlier fields already written. NetworkFaxError, Type and CompressMono are
      ' required for every type.
      xmlNode = doc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
      If xmlNode IsNot Nothing Then
        networkFax.Report.NetworkFaxError = xmlNode.Value
      Else
        Return False
      End If

      ' NetworkFaxSetting
      xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
      If Not xmlNode Is Nothing Then
        networkFax.NetworkFaxSetting.TypeInfo = xmlNode.Value
      Else
        Return False
      End If

      xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
      If Not xmlNode Is Nothing Then
        networkFax.NetworkFaxSetting.CompressMono = xmlNode.Value
      Else
        Return False
      End If

      ' Type-specific fields are read only for SipFax (IpAddress, PortNo) and IPAddressFax
      ' (CompatibleSetting, ColorPermission). Any other Type string succeeds with just the common
      ' fields.
      If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
        xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
        If Not xmlNode Is Nothing Then
          networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = xmlNode.Value
        Else
          Return False
        End If

        xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
        If Not xmlNode Is Nothing Then
          networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = xmlNode.Value
        Else
          Return False
        End If
      End If

      If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
        xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
        If Not xmlNode Is Nothing Then
          networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = xmlNode.Value
        Else
          Return False
        End If

        xmlNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
        If Not xmlNode Is Nothing Then
          networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = xmlNode.Value
        Else
          Return False
        End If
      End If

      Return True
    End Function

    ''' <summary>
    ''' Set Permanent Ifax Setting to Ifax Object from XML
    ''' </summary>
    Public Shared Function SetIFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ifax As DataObjectV62.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean
      ' Works like SetFax for the first Ifax element: the deserialized object replaces the ByRef
      ' argument, and a missing element throws.
      Dim doc As New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim xmlNode As XmlNode

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(doc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)
      xmlNode = doc.SelectSingleNode("//Ifax")

      Dim oXS As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.CPermanentIfax))
      Dim o As Object = oXS.Deserialize(New StringReader(xmlNode.OuterXml))
      If Not (o Is Nothing) Then
        ifax = CType(o, DataObjectV62.Device.AdminSetting.Permanent.CPermanentIfax)
        Return True
      End If
      Return False
    End Function

    ''' <summary>
    ''' Returns the number of AuthUserSetting elements found, or 0 when the collection is Nothing or
    ''' an exception occurs. Users are appended to the existing collection, not substituted for it.
    ''' </summary>
    Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection) As Integer
      Dim xmlDoc As XmlDocument = New XmlDocument
      Dim xmlNsMgr As XmlNamespaceManager
      Dim UserList As XmlNodeList
      Dim UserCounter As Integer
      Dim userinfo As DataObjectV62.Device.UserAuth.CUserInfo

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNsMgr.AddNamespace("m", MessageNamespace)

      ' This check comes after LoadXml, so a malformed message still throws even when there is no
      ' collection to fill.
      If UserInfoCollection Is Nothing Then
        Return 0
      End If

      Try
        UserList = xmlDoc.SelectNodes("//AuthUserSetting")

        For Each UserNode As XmlNode In UserList
          userinfo = New DataObjectV62.Device.UserAuth.CUserInfo

          ' Each user element's OuterXml is handed to SetUserInfo as a standalone message. Its
          ' return value is discarded, so the user is appended whatever that call reports.
          Call SetUserInfo(UserNode.OuterXml, MessageNamespace, userinfo)

          UserInfoCollection.Add(userinfo.Copy())
        Next
        ' The count is the number of XML nodes found, which equals the users appended in this
        ' call, not the collection's total size.
        UserCounter = UserList.Count
        Return UserCounter
      Catch ex As Exception
        Dim xmlNode As XmlNode
        xmlNode = Nothing
        ' On an exception 0 is returned, although users added earlier in the loop remain in the
        ' collection.
        Return 0
      End Try
    End Function

  End Class
End Namespace
