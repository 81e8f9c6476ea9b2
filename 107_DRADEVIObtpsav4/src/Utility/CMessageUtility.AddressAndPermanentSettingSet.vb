' Turns device XML message strings into SDK setting objects that the caller passes ByRef. Each
' shared function either deserializes the whole message with XmlSerializer, or parses it into an
' XmlDocument with external resolution turned off, finds a named element by XPath and deserializes
' that element's outer XML. Several functions then adjust the result: they overwrite fields from
' raw text nodes, rebuild child collections element by element from copies, or set EditFlag to
' Registered. No state is shared between functions, since each builds its own document and
' serializers, so they can be called in any order. Most return True/False, while the user-list
' function returns a count and hands each user element to SetUserInfo.
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Net
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Converter

Namespace Utility
    Partial Public Class CMessageUtility

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetGroupAbbr
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref GroupAbbr as CGroupAbbr
        ' Detail  :   Set GroupAbbr from xmlmessage
        '             Group name can store "\"
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean
            ' Deserialize XML message
            Dim xmlSerializer As New XmlSerializer(GetType(CGroupAbbr))
            ' The whole message is deserialized, so its root element must be one the CGroupAbbr
            ' serializer accepts. A mismatched or malformed message makes Deserialize throw
            ' InvalidOperationException, and nothing here catches it, so it reaches the caller.
            Dim obj As Object = xmlSerializer.Deserialize( _
                                                New StringReader(xmlMessage))
            ' The False branch is taken only when the serializer returns Nothing; bad input throws
            ' instead of reaching it.
            If Not obj Is Nothing Then
                '-- Set Sdk object
                GroupAbbr = DirectCast(obj, CGroupAbbr)
                ' Only this method, SetProgramKey and SetAuthentication set EditFlag to
                ' Registered. The other setters in this file leave EditFlag as it was
                ' deserialized.
                GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered
                Return True
            End If
            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetProgramKey
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref ProgramKey as CProgramKey
        '     :   ByVal isCompactXPS As Boolean
        '     :   ByVal IsHdd As Boolean
        ' Detail  :   Set ProgramKey from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities referenced by the
            ' message.
            xmlDoc.XmlResolver = Nothing
            ' Whitespace-only text nodes are kept, so values reach the serializer with their
            ' surrounding whitespace intact; the other loaders in this file do not set this.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)
            ' The root element is fed to the serializer straight from the parsed tree rather than
            ' reserialized into a string.
            Dim nodeReader As XmlNodeReader = New XmlNodeReader(xmlDoc.DocumentElement)

            Dim xmlSerializer As New XmlSerializer(GetType(CProgramKey))
            Dim obj As Object = xmlSerializer.Deserialize(nodeReader)
            If Not obj Is Nothing Then
                '-- Set  Sdk object
                ProgramKey = DirectCast(obj, CProgramKey)
                ' When isCompactXPS is False, a FileFormat of "CompactXps" becomes "Pdf". For
                ' example, isCompactXPS False with IsHdd True turns "CompactXps" into "Pdf" and
                ' leaves "Xps" unchanged. Both flags default to True, and then no rewrite happens.
                If Not isCompactXPS Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ' This check is independent of the one above. With both flags False, both
                ' "CompactXps" and "Xps" end up as "Pdf", and any other format is kept.
                If Not IsHdd Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ' EditFlag is set only after the format rewrites, once the object is final.
                ProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
                Return True
            End If
            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetAuthentication
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref AuthSetting as CAuthSetting
        ' Detail  :   Set AuthSetting from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As CAuthSetting) As Boolean
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            '--- Set job
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//AuthSetting")

            Dim xmlSerializer As New XmlSerializer(GetType(CAuthSetting))
            ' Only the AuthSetting subtree is deserialized, so the message may wrap it in any
            ' outer envelope.
            Dim obj As Object = xmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not obj Is Nothing Then
                '-- Set Sdk object
                AuthSetting = DirectCast(obj, CAuthSetting)
                AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered

                ' Only server entries whose IsEntryInfo is True are marked Registered; the others
                ' keep their deserialized flag. An empty list gives a 0 To -1 loop that does not
                ' run.
                For i As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntryInfo Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                    End If
                Next
                ' After deserialization, the FunctionLimit values are read again from raw text
                ' nodes, and these assignments overwrite whatever the serializer produced for
                ' them.
                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    ' AddressManualInput is optional. When it has no text node,
                    ' IsEnableAddressManualInput is set to False instead of assigning
                    ' EnableAddressManualInput.
                    Dim xmlNode2 As XmlNode = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    If Not xmlNode2 Is Nothing Then
                        .EnableAddressManualInput = xmlNode2.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    ' These six text nodes are required. A missing element, or an empty one such
                    ' as <Box/> that has no text() child, makes SelectSingleNode return Nothing,
                    ' and .Value then throws to the caller.
                    .EnableBox = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    .EnableCopy = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                End With

                Return True
            End If

            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetAuthDevice
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref AuthDeviceSetting as CAuthDeviceSetting
        ' Detail  :   Set AuthDeviceSetting from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As CAuthDeviceSetting) As Boolean
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            '--- Set job
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//AuthDevice")

            ' The first AuthDevice element is deserialized. If it is missing, OuterXml throws.
            ' Unlike SetAuthentication, no EditFlag is set on the result.
            Dim xmlSerializer As New XmlSerializer(GetType(CAuthDeviceSetting))
            Dim obj As Object = xmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not obj Is Nothing Then
                '-- Set Sdk object
                AuthDeviceSetting = DirectCast(obj, CAuthDeviceSetting)
                Return True
            End If
            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetTsi
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref Tsi as CTsi
        ' Detail  :   Set Tsi from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As CTsi) As Boolean
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            '--- Set job
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration")

            ' Any exception inside the Try returns False, for example a missing Enable,
            ' NotExistSpecifiedBox, Destination or Index node, or a serializer error. LoadXml runs
            ' above the Try, so malformed XML still throws to the caller.
            Try
                Dim i As Integer = 0
                ' With no TsiConfiguration element, Tsi is left untouched and the method still
                ' returns True.
                If xmlNode IsNot Nothing Then
                    ' Unlike most setters here, Tsi is updated in place rather than replaced, so
                    ' the caller must pass an existing object. A Nothing Tsi throws
                    ' NullReferenceException, which the Catch turns into False.
                    Tsi.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlNmspmngr).Value
                    Tsi.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlNmspmngr).Value

                    ' An empty TsiList, or one with no Tsi children, leaves the list empty but
                    ' newly created.
                    Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Dim tsiSetting As CTsiSetting
                    ' The list is replaced rather than appended to, so entries from an earlier
                    ' call are discarded. If a later element fails, the caller sees only the
                    ' entries added before the failure.
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New CTsiCollection

                    For Each xNode As XmlNode In xmlNodes
                        tsiSetting = New CTsiSetting

                        'Set Destination
                        tsiSetting.Destination = xNode.SelectSingleNode("Destination", xmlNmspmngr).InnerText
                        'SetIndex
                        tsiSetting.Index = xNode.SelectSingleNode("Index", xmlNmspmngr).InnerText

                        ' TsiInfo is optional here; when it has no text node, the default value is
                        ' kept.
                        xmlNode = xNode.SelectSingleNode("TsiInfo/text()", xmlNmspmngr)
                        If (xmlNode IsNot Nothing) Then
                            tsiSetting.TsiInfo = xmlNode.Value
                        End If

                        '--- Set TsiSetting
                        Dim xmlSerializer As New XmlSerializer(GetType(CTsiSetting))
                        ' The Tsi element's children are wrapped in a CTsiSetting root so the
                        ' serializer accepts them. A non-Nothing result replaces tsiSetting
                        ' entirely, so the manual reads above matter mainly because a missing
                        ' Destination or Index throws and ends the method with False.
                        Dim obj As Object = xmlSerializer.Deserialize( _
                                                New StringReader("<CTsiSetting>" & xNode.InnerXml & "</CTsiSetting>"))
                        If Not obj Is Nothing Then
                            '-- Set  Sdk object
                            tsiSetting = DirectCast(obj, CTsiSetting)
                        End If
                        ' A copy is stored, so the collection does not share the instance created
                        ' in this iteration.
                        Tsi.TsiList.Add(tsiSetting.Copy)
                        i = i + 1
                    Next
                End If

                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetFax
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref fax as CPermanentFax
        ' Detail  :   Set Fax from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As CPermanentFax) As Boolean
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            '--- Set job
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Fax")

            ' The first element named Fax anywhere in document order is deserialized and replaces
            ' the caller's object. If there is none, OuterXml throws and the exception is not
            ' caught here.
            Dim xmlSerializer As New XmlSerializer(GetType(CPermanentFax))
            Dim obj As Object = xmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not obj Is Nothing Then
                '-- Set Sdk object
                fax = DirectCast(obj, CPermanentFax)
                Return True
            End If
            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetFileListStamp
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref FileListStamp as CFileListStamp
        ' Detail  :   Set FileListStamp from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As CFileListStamp) As Boolean
            ' With no resolver, LoadXml below does not fetch external DTDs or entities; the load
            ' itself sits outside the Try.
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            Dim indexNo As Integer = 0
            Dim xmlNode As XmlNode
            Dim regStampList As CRegistFileStamp

            ' Load Xml message into XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            ' Errors in selecting or deserializing stamps return False, but a malformed message
            ' already threw at LoadXml above.
            Try
                '--- Set job
                Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//StampList/Stamp")

                ' The existing list is cleared first, so after a mid-list failure it holds only
                ' the stamps added before that point. FileListStamp must not be Nothing, or
                ' NullReferenceException is caught and False returned.
                FileListStamp.RegistFileStampList.Clear()
                For Each xNode As XmlNode In xmlNodes
                    xmlNode = xNode

                    regStampList = New CRegistFileStamp
                    '--- Set RegistFileStamp
                    Dim xmlSerializer As New XmlSerializer(GetType(CRegistFileStamp))
                    ' Each Stamp element must be accepted by the CRegistFileStamp serializer.
                    ' Otherwise the resulting InvalidOperationException is caught and the method
                    ' returns False.
                    Dim obj As Object = xmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
                    If Not obj Is Nothing Then
                        '-- Set  Sdk object
                        regStampList = DirectCast(obj, CRegistFileStamp)
                    Else
                        ' A Nothing result stops processing at once, with the earlier stamps
                        ' already in the list.
                        Return False
                    End If
                    ' A copy is stored. With zero Stamp elements the list ends up empty and True
                    ' is returned.
                    FileListStamp.RegistFileStampList.Add(regStampList.Copy)
                    indexNo = indexNo + 1
                Next
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetScan
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref Scan as CScan
        ' Detail  :   Set Scan from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As CScan) As Boolean
            ' With no resolver, LoadXml below does not fetch external DTDs or entities.
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            Dim contentSetting As CContentSetting
            Dim prefixSetting As CPrefixSetting
            Dim subjectSetting As CSubjectSetting
            Dim suffixSetting As CSuffixSetting

            ' Load Xml message into XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            ' This method has no Try. A missing Scan element makes OuterXml throw, and that
            ' exception and any serializer error go to the caller.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Scan")
            '--- Set Scan


            Dim xmlSerializer As New XmlSerializer(GetType(CScan))
            ' The whole Scan subtree is deserialized first and replaces the caller's object, and
            ' the code below reworks its lists.
            Dim obj As Object = xmlSerializer.Deserialize( _
                                        New StringReader(xmlNode.OuterXml))
            If Not obj Is Nothing Then
                '-- Set  Sdk object
                Scan = DirectCast(obj, CScan)

                ' Each of the four lists is rebuilt from its own XML elements and replaced by a
                ' new collection, discarding whatever the serializer put there. For example, two
                ' ContentInfo elements and no SubjectInfoList give two content entries and an
                ' empty subject list.
                Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New CContentSettingCollection
                For Each xNode As XmlNode In xmlNodes
                    contentSetting = New CContentSetting
                    '--- Set ContentSetting
                    xmlNode = xNode
                    ' Each ContentInfo element is deserialized on its own and a copy is appended.
                    xmlSerializer = New XmlSerializer(GetType(CContentSetting))
                    obj = xmlSerializer.Deserialize( _
                                                New StringReader(xNode.OuterXml))
                    contentSetting = DirectCast(obj, CContentSetting)
                    Scan.ContentSettingList.Add(contentSetting.Copy)
                Next

                ' Subject entries follow the same pattern as content entries, from
                ' SubjectInfoList/SubjectInfo.
                xmlNodes = xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New CSubjectSettingCollection
                For Each xNode As XmlNode In xmlNodes
                    subjectSetting = New CSubjectSetting
                    '--- Set SubjectSetting
                    xmlSerializer = New XmlSerializer(GetType(CSubjectSetting))
                    obj = xmlSerializer.Deserialize( _
                                                New StringReader(xNode.OuterXml))
                    subjectSetting = DirectCast(obj, CSubjectSetting)
                    Scan.SubjectSettingList.Add(subjectSetting.Copy)
                Next

                ' File Setting
                '--- Set PrefixSettingList
                xmlNodes = xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                ' Prefix entries are rebuilt from PrefixInfoList/PrefixInfo in document order.
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New CPrefixSettingCollection
                For Each xNode As XmlNode In xmlNodes
                    prefixSetting = New CPrefixSetting
                    '--- Set PrefixSetting
                    xmlSerializer = New XmlSerializer(GetType(CPrefixSetting))
                    obj = xmlSerializer.Deserialize( _
                                                New StringReader(xNode.OuterXml))
                    prefixSetting = DirectCast(obj, CPrefixSetting)
                    Scan.PrefixSettingList.Add(prefixSetting.Copy)
                Next

                '--- Set SuffixSettingList
                xmlNodes = xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                ' Suffix entries are rebuilt from SuffixInfoList/SuffixInfo in document order.
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New CSuffixSettingCollection
                For Each xNode As XmlNode In xmlNodes
                    suffixSetting = New CSuffixSetting
                    '--- Set SuffixSetting
                    xmlSerializer = New XmlSerializer(GetType(CSuffixSetting))
                    obj = xmlSerializer.Deserialize( _
                                                New StringReader(xNode.OuterXml))
                    suffixSetting = DirectCast(obj, CSuffixSetting)
                    Scan.SuffixSettingList.Add(suffixSetting.Copy)
                Next

                ' The converter runs last, so it receives the Scan with all four lists already
                ' rebuilt.
                CAddressConverter.SetToScanSettingFromSdk(Scan)

                Return True
            End If
            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetHeaderFooterInf
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref HeaderFooterInf as CHeaderFooterInf
        ' Detail  :   Set HeaderFooterInf from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As CHeaderFooterInf) As Boolean
            ' With no resolver, LoadXml below does not fetch external DTDs or entities; the load
            ' runs outside the Try.
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            Dim regStampList As AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Dim indexNo As Integer = 0
            Dim xmlNode As XmlNode

            ' Load Xml message into XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            Try
                '--- Set job
                Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' Clearing first means a failure partway through leaves only the stamps processed
                ' before it. A Nothing HeaderFooterInf throws, and the Catch turns that into
                ' False.
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each xNode As XmlNode In xmlNodes
                    ' A path starting with // is evaluated from the document root, not from xNode,
                    ' so it returns every HeaderFooterStamp in the document; Item(indexNo) picks
                    ' the one at the loop position. For example, with three stamps the second
                    ' iteration takes the second in document order. Item returns Nothing past the
                    ' end, and OuterXml then throws into the Catch.
                    xmlNode = xNode.SelectNodes("//HeaderFooterStamp").Item(indexNo)

                    regStampList = New AdminSetting.Permanent.Parameter.CHeaderFooterStamp
                    '--- Set HeaderFooterStamp
                    Dim xmlSerializer As New XmlSerializer(GetType(AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    ' The selected stamp element must be accepted by the CHeaderFooterStamp
                    ' serializer, or the exception is caught and False returned.
                    Dim obj As Object = xmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
                    If Not obj Is Nothing Then
                        '-- Set  Sdk object
                        regStampList = DirectCast(obj, AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        Return False
                    End If
                    ' A copy is appended, and indexNo advances once per iteration so the next pass
                    ' selects the following stamp.
                    HeaderFooterInf.HeaderFooterStampList.Add(regStampList.Copy)
                    indexNo = indexNo + 1
                Next
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetNetworkFax
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref NetworkFax as CNetworkFaxPermanentInf
        ' Detail  :   Set NetworkFax from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef networkFax As CNetworkFaxPermanentInf) As Boolean
            ' With no resolver, external DTDs and entities are not fetched. There is no Try, so
            ' load and null errors reach the caller.
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing

            ' Load Xml message into XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            '--- Set job
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' With no NetworkFaxSetting element, the type is set to "None" and True is returned
            ' without reading Report. networkFax and its NetworkFaxSetting must already exist.
            If xmlNode Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            ' Once a setting exists, NetworkFaxError is required. A missing or empty element
            ' returns False before the type is read.
            xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If xmlNode IsNot Nothing Then
                networkFax.Report.NetworkFaxError = xmlNode.Value
            Else
                Return False
            End If

            ' Type is required. When it is missing, False is returned, but NetworkFaxError has
            ' already been written.
            xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If xmlNode IsNot Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = xmlNode.Value
            Else
                Return False
            End If

            ' CompressMono is optional; when it has no text it becomes an empty string instead of
            ' failing.
            xmlNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If xmlNode IsNot Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = xmlNode.Value
            Else
                networkFax.NetworkFaxSetting.CompressMono = ""
            End If

            ' Only the "SipFax" type needs the adapter address and port. For example, with Type
            ' "SipFax", an IpAddress and no PortNo, AdapterIPAddress is set and then False is
            ' returned. Other types skip this block.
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

            Return True
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetIFax
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref Ifax as CPermanentIfax
        ' Detail  :   Set Ifax from xmlmessage
        ' Retval  :   True/False
        '--------------------------------------------------------------------
        Public Shared Function SetIFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ifax As CPermanentIfax) As Boolean
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            '--- Set job
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Ifax")

            ' The first Ifax element is deserialized and replaces the caller's object. If there is
            ' none, OuterXml throws and the exception is not caught here.
            Dim xmlSerializer As New XmlSerializer(GetType(CPermanentIfax))
            Dim obj As Object = xmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not obj Is Nothing Then
                '-- Set Sdk object
                ifax = DirectCast(obj, CPermanentIfax)
                Return True
            End If

            Return False
        End Function

        '--------------------------------------------------------------------
        ' Class   :   CMessageUtility
        ' Method  :   SetUserList
        ' Input   :   ByVal xmlMessage As String
        '         :   ByVal MessageNamespace As String
        '         :   Byref UserInfoCollection as CUserInfoCollection
        ' Detail  :   Set UserInfoCollection from xmlmessage
        ' Retval  :   Number of users
        '--------------------------------------------------------------------
        Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As CUserInfoCollection) As Integer
            ' Load Xml message into XmlDocument
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs before the Nothing check and outside the Try, so a malformed message
            ' throws even when the collection is Nothing.
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNmspmngr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNmspmngr.AddNamespace("m", MessageNamespace)

            ' A Nothing collection returns 0. Zero is also returned for no users and for a
            ' failure, and callers cannot tell these apart from the return value.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                ' Every AuthUserSetting element anywhere in the document is taken, in document
                ' order.
                Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//AuthUserSetting")

                Dim userInfo As CUserInfo
                For Each xNode As XmlNode In xmlNodes
                    userInfo = New CUserInfo
                    ' Each user element is handed to SetUserInfo with the same namespace. Its
                    ' return value is ignored, so a copy is appended whatever it reports.
                    SetUserInfo(xNode.OuterXml, MessageNamespace, userInfo)
                    ' The collection is not cleared, so new users are appended after any entries
                    ' the caller already had.
                    UserInfoCollection.Add(userInfo.Copy)
                Next
                ' The count of matched elements is returned. Three elements return 3, but an
                ' exception on the second returns 0 from the Catch even though one user was
                ' already added.
                Return xmlNodes.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

    End Class
End Namespace
