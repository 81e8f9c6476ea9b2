' Turns XML request messages into device data objects: group abbreviations, program keys, boxes,
' abbreviations, authentication and card devices, TSI and fax settings. Each method loads the
' string into an XmlDocument and then either deserializes one selected element with XmlSerializer
' or reads single text nodes by XPath, sometimes both. Most results are marked
' EEditFlag.Registered. The two list methods call SetGroupAbbr or SetProgramKey once for each
' matching element and overwrite the entry in the caller's collection that has the same number.
' XML that does not parse makes LoadXml throw before any try block, so every method passes that
' exception to its caller.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Namespace Utility

    Partial Public Class CMessageUtility

#Region "Data Converter Library"

#Region "Message Set To Data Converter"

        ''' <summary>
        ''' Set Group Abbreviation List Information
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="GroupAbbrCollection">Group Abbreviation List Information</param>
        ''' <returns>Total number of Group Abbreviation has been successful obtained.</returns>
        ''' <remarks>Because request message include only a some of Group Abbreviation, so that you must store information each by each from request message to Group Abbreviation List Information.</remarks>
        Public Shared Function SetGroupAbbrList(xmlMessage As String, MessageNamespace As String, ByRef GroupAbbrCollection As CGroupAbbrCollection) As Integer
            Dim doc As XmlDocument = New XmlDocument()
            ' With no resolver, loading never fetches external DTDs or entities.
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim groupAbbrTargetNode As XmlNode
            Dim nodes As XmlNodeList
            Dim groupAbbr As CGroupAbbr
            ' This check runs after LoadXml, so a Nothing collection still makes malformed XML
            ' throw, but well-formed XML then returns 0 without parsing anything.
            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If

            Try
                nodes = doc.SelectNodes("//GroupAbbr")

                ' "//GroupAbbr" matches every GroupAbbr element at any depth, in document order;
                ' each one is deserialized into a new CGroupAbbr.
                For Each groupAbbrTargetNode In nodes
                    groupAbbr = New CGroupAbbr
                    SetGroupAbbr(groupAbbrTargetNode.OuterXml, MessageNamespace, groupAbbr)

                    ' Only indexes 0 through 1999 are searched, and the search stops at the first
                    ' entry whose GroupAbbrNo matches. The slot gets a Copy, so the collection
                    ' never shares the object that was just parsed.
                    Dim k As Integer = 0
                    Do
                        If groupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(k).GroupAbbrNo Then
                            ' Change GroupAbbrCollection(k) by value of groupAbbr
                            GroupAbbrCollection.Item(k) = groupAbbr.Copy
                            Exit Do
                        End If
                        k = k + 1
                    Loop While k <= 1999
                Next
                ' Counts every matched element, including those whose number matched no slot, not
                ' only the slots that were replaced.
                Return nodes.Count
            Catch ex As Exception
                groupAbbrTargetNode = Nothing
                ' Slots replaced before the exception keep their new values, because the
                ' collection is changed in place.
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Set Program Key List Information
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="ProgramKeyCollection">Program Key List Information</param>
        ''' <returns>Total number of Program Key has been successful obtained.</returns>
        ''' <remarks>Because request message include only a some of Program Key, so that you must store information each by each from request message to Program Key List Information.</remarks>
        Public Shared Function SetProgramKeyList(xmlMessage As String, MessageNamespace As String, ByRef ProgramKeyCollection As CProgramKeyCollection, isCompactXPS As Boolean, isHdd As Boolean) As Integer
            Dim doc As XmlDocument = New XmlDocument()
            ' Whitespace is kept so that text values from the program key reach the serializer
            ' unchanged.
            doc.PreserveWhitespace = True
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim programTargetNode As XmlNode
            Dim nodes As XmlNodeList
            Dim programKey As CProgramKey
            If ProgramKeyCollection Is Nothing Then
                Return 0
            End If

            Try
                nodes = doc.SelectNodes("//ProgramKey")

                For Each programTargetNode In nodes
                    programKey = New CProgramKey
                    ' isCompactXPS and isHdd are passed through so that unsupported scan formats
                    ' are turned into Pdf before the key is stored.
                    SetProgramKey(programTargetNode.OuterXml, MessageNamespace, programKey, isCompactXPS, isHdd)

                    ' Unlike the group abbreviation search, this loop covers the whole collection,
                    ' and only the first entry with the same KeyNo is replaced.
                    For j As Integer = 0 To ProgramKeyCollection.Count - 1
                        If programKey.KeyNo = ProgramKeyCollection.Item(j).KeyNo Then
                            ' ChgDecimalpoint runs only on keys that found a slot, and it runs
                            ' before the Copy, so the stored copy carries its changes.
                            Call ChgDecimalpoint(programKey)
                            ' Change ProgramKeyCollection(j) by value of programKey
                            ProgramKeyCollection.Item(j) = programKey.Copy
                            Exit For
                        End If
                    Next
                Next
                ' Counts all ProgramKey elements, matched or not.
                Return nodes.Count
            Catch ex As Exception
                programTargetNode = Nothing
                nodes = Nothing
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Set Box.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="box">Box information</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBox(xmlMessage As String, MessageNamespace As String, ByRef box As CBoxInfo) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            Dim node As XmlNode
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Try
                ' The "//" paths take the first BoxInfo anywhere in the document, and every field
                ' below is read from that first one.
                node = doc.SelectSingleNode("//BoxInfo")
                If node IsNot Nothing Then
                    ' BoxID, Attribute, Type, Name and SearchKey are required. A missing text node
                    ' makes .Value throw a NullReferenceException, the Catch handles it, and the
                    ' function returns the default False. Fields assigned before the failure stay
                    ' in box.
                    box.BoxID = doc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    box.ComInf.BoxAttribute.Attribute = doc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = doc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = doc.SelectSingleNode("//BoxInfo/Name/text()").Value
                    box.SearchKey = doc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                    node = doc.SelectSingleNode("//BoxInfo/UserName")
                    ' An empty UserName element has no text node and is skipped, keeping the previous value.
                    ' ServerName checks the text node first, so an empty element is skipped.
                    If node IsNot Nothing AndAlso doc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then box.CreateInf.UserName = doc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    node = doc.SelectSingleNode("//BoxInfo/ServerName")
                    If node IsNot Nothing Then
                        If doc.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                            box.ServerName = doc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If
                    node = doc.SelectSingleNode("//BoxInfo/TrackID")
                    If node IsNot Nothing AndAlso doc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = doc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If
                    ' CreatorName, ValidPassword and GenFormatAutoCnv are optional: they are
                    ' assigned only when a text node exists, otherwise the earlier values stay.
                    If doc.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                        box.CreateInf.CreatorName = doc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If

                    If (doc.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing) Then
                        box.ValidPassword = doc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If
                    If doc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") IsNot Nothing Then
                        box.GenFormatAutoCnv = doc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If

                Else
                    ' With no BoxInfo element, box is left untouched.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The catch has no Return, so the Boolean function falls through and returns
                ' False.
                node = Nothing
            Finally
                node = Nothing
                doc = Nothing
                mgr = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Set Abbreviation.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="Abbr">Abbreviation information</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbr(xmlMessage As String, MessageNamespace As String, ByRef Abbr As CAbbr) As Boolean
            Dim xdocVariable As XmlDocument = New XmlDocument()
            xdocVariable.PreserveWhitespace = True
            xdocVariable.XmlResolver = Nothing
            xdocVariable.LoadXml(xmlMessage)
            ' The reader starts at the root element, so the whole message must be the CAbbr
            ' element that the serializer expects as its root. Otherwise Deserialize throws, and
            ' nothing here catches it.
            Dim xReader As XmlNodeReader = New XmlNodeReader(xdocVariable.DocumentElement)
            Dim CAbbrSerializer As XmlSerializer = New XmlSerializer(GetType(CAbbr))
            Dim deserializeResultObj As Object = CAbbrSerializer.Deserialize(xReader)
            If deserializeResultObj IsNot Nothing Then
                ' Because Abbr is ByRef, the caller's variable now points to the new deserialized
                ' instance, and any earlier object is no longer referenced by it.
                Abbr = CType(deserializeResultObj, CAbbr)
                Abbr.EditFlag = EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Set Group Abbreviation.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="GroupAbbr">Group Abbreviation information</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetGroupAbbr(xmlMessage As String, MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean
            Dim CGroupAbbrSerializer As XmlSerializer = New XmlSerializer(GetType(CGroupAbbr))
            ' The string is read directly, so SetGroupAbbrList passes each element's OuterXml as a
            ' complete document.
            Dim deserializeResultObj As Object = CGroupAbbrSerializer.Deserialize(New StringReader(xmlMessage))
            If deserializeResultObj IsNot Nothing Then
                GroupAbbr = CType(deserializeResultObj, CGroupAbbr)
                ' Marks the freshly parsed abbreviation as Registered, so later code treats it as
                ' a stored entry rather than an edit.
                GroupAbbr.EditFlag = EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Set Program Key.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="ProgramKey">Program Key information</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks>All member's value that cannot set from xmlMessage (user can't set via Web setting UI) are clear to defaul value.</remarks>
        Public Shared Function SetProgramKey(xmlMessage As String, MessageNamespace As String, ByRef ProgramKey As CProgramKey, Optional isCompactXPS As Boolean = True, Optional IsHdd As Boolean = True) As Boolean
            Dim xdocVariable As XmlDocument = New XmlDocument()
            xdocVariable.PreserveWhitespace = True
            xdocVariable.XmlResolver = Nothing
            xdocVariable.LoadXml(xmlMessage)
            Dim xReader As XmlNodeReader = New XmlNodeReader(xdocVariable.DocumentElement)
            Dim ProgramKeySerializer As XmlSerializer = New XmlSerializer(GetType(CProgramKey))
            Dim deserializeResultObj As Object = ProgramKeySerializer.Deserialize(xReader)
            If deserializeResultObj IsNot Nothing Then
                ProgramKey = CType(deserializeResultObj, CProgramKey)
                ' For example, with isCompactXPS False a FileFormat of "CompactXps" becomes "Pdf".
                ' The defaults of True leave both formats unchanged.
                If Not isCompactXPS Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ' This check is independent of the first one: with IsHdd False, "Xps" becomes
                ' "Pdf". A "CompactXps" value already changed above is now "Pdf" and passes
                ' through.
                If Not IsHdd Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ProgramKey.EditFlag = EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Setauthentication.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace.</param>
        ''' <param name="AuthSetting"> Authentication setting data. </param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuthentication(xmlMessage As String, MessageNamespace As String, ByRef AuthSetting As DataObjectV521.Device.UserAuth.CAuthSetting) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            ' Takes the first AuthSetting anywhere in the document. If there is none, OuterXml
            ' throws a NullReferenceException to the caller, because this method has no try block.
            Dim authTargetNode As XmlNode = doc.SelectSingleNode("//AuthSetting")
            Dim XSerializer As XmlSerializer = New XmlSerializer(GetType(DataObjectV521.Device.UserAuth.CAuthSetting))
            Dim obj As Object = XSerializer.Deserialize(New StringReader(authTargetNode.OuterXml))
            If obj IsNot Nothing Then
                AuthSetting = CType(obj, DataObjectV521.Device.UserAuth.CAuthSetting)
                ' The object-level, server-level and AuthDataSearch flags are all set to
                ' Registered.
                AuthSetting.EditFlag = EEditFlag.Registered
                AuthSetting.ServerEditFlag = EEditFlag.Registered
                AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Registered

                ' Only server entries whose IsEntryInfo is True are marked Registered; the others
                ' keep the flag they were deserialized with.
                For i As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).IsEntryInfo = True Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).EditFlag = EEditFlag.Registered
                    End If
                Next

                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    ' IAP001-768, Authentication message is sent wrong define.
                    authTargetNode = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    ' The FunctionLimit values are read again from the text nodes and overwrite
                    ' what the serializer produced. When AddressManualInput is absent, only
                    ' IsEnableAddressManualInput is set to False.
                    If (Not authTargetNode Is Nothing) Then
                        .EnableAddressManualInput = authTargetNode.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If

                    ' These text nodes are required: if any one is missing, .Value throws and the
                    ' exception leaves the method.
                    .EnableBox = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    .EnableCopy = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    ' Copy, Fax, Print, PrintSend and Scan are read a second time into the "2"
                    ' properties, so both sets always receive identical values.
                    .EnableCopy2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                    .EnableWebBrowser = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                    .EnableMobilePrint = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                    .EnableUsbRead = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value

                    ' Runs only after every FunctionLimit property above has been assigned.
                    Call SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
                End With

                ' The comparison ignores case, so "none" or "None" also becomes "Disable".
                ' AuthCasheFunction must not be Nothing here, or ToUpper throws.
                If AuthSetting.AuthMode.AuthCasheFunction.ToUpper().Equals("NONE") Then
                    AuthSetting.AuthMode.AuthCasheFunction = "Disable"
                End If

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Set Authentication.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="AuthDeviceSetting">Authentication device settings</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuthDevice(xmlMessage As String, MessageNamespace As String, ByRef AuthDeviceSetting As DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting, cardType As String) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            ' Takes the first AuthDevice anywhere in the document. If there is none, OuterXml
            ' throws a NullReferenceException to the caller.
            Dim authTargetNode As XmlNode = doc.SelectSingleNode("//AuthDevice")

            Dim xSerializer As XmlSerializer = New XmlSerializer(GetType(CAuthDeviceSetting))
            Dim obj As Object = xSerializer.Deserialize(New StringReader(authTargetNode.OuterXml))

            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim xdocVariable As XmlDocument

            If obj IsNot Nothing Then
                AuthDeviceSetting = CType(obj, CAuthDeviceSetting)
                ' The comparison is ordinal and case-sensitive, so only the exact string "Ssfc"
                ' reads the discrimination codes.
                If "Ssfc".Equals(cardType) Then
                    nodes = doc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")

                    For Each node In nodes
                        ' Each node is loaded into its own document, so the "//" in the next XPath
                        ' searches only that node. A node without text makes .Value throw.
                        Dim navDiscriminationCode As XmlDocument = New XmlDocument()
                        navDiscriminationCode.LoadXml(node.OuterXml)
                        Dim discriminationCodeInf As CDiscriminationCodeinf = New CDiscriminationCodeinf()
                        discriminationCodeInf.DiscriminationCode = navDiscriminationCode.SelectSingleNode("//DiscriminationCode/text()").Value
                        ' The codes are appended to whatever list the deserialized object already
                        ' holds.
                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(discriminationCodeInf)
                    Next
                End If

                ' Card types are collected only when DeviceAuthMethod is exactly "CardAuth".
                If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    nodes = doc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")

                    For Each node In nodes
                        ' Each EnableCardType node is loaded into its own document so the lookup
                        ' stays local to it; a Copy of the new entry is appended.
                        xdocVariable = New XmlDocument()
                        xdocVariable.LoadXml(node.OuterXml)
                        Dim ectNode As CEnableCardType = New CEnableCardType()
                        ectNode.CardType = xdocVariable.SelectSingleNode("//EnableCardType/CardType/text()").Value
                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(ectNode.Copy)
                    Next

                    If AuthDeviceSetting.IsCard AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then

                        ' 1 card auth     : set value for CardType
                        ' 2 card auth     : set value for CardType, CardType2
                        ' 2 card auth CIF : set value for CardType2
                        For Each CCT As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            ' Example: for the list ["A", "Mifare"], CardType becomes "A" and
                            ' CardType2 becomes "Mifare". For ["A", "B"], CardType becomes "A" and
                            ' CardType2 is left as it was. A CardType that came from the
                            ' deserializer and is not empty is never overwritten.
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso CCT.CardType <> "Mifare" Then
                                AuthDeviceSetting.CardAuthSetting.CardType = CCT.CardType
                            End If

                            If CCT.CardType = "Mifare" Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                            End If
                        Next

                        ' Example: for ["Mifare"] alone, CardType is still empty, so "Mifare"
                        ' moves to CardType and CardType2 is cleared.
                        If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        End If
                    End If
                End If

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Set Tsi.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="Tsi">Tsi information</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetTsi(xmlMessage As String, MessageNamespace As String, ByRef Tsi As CTsi) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            ' Tsi must already be an instance: its fields are set in place and the object is not
            ' replaced. Without any TsiConfiguration element, nothing is changed and True is
            ' returned.
            Dim tsiTargetNode As XmlNode = doc.SelectSingleNode("//TsiConfiguration")
            Try
                Dim i As Integer = 0
                Dim j As Integer = 0
                If tsiTargetNode IsNot Nothing Then
                    ' Enable and NotExistSpecifiedBox are required. A missing text node throws,
                    ' and the catch returns False, leaving Tsi partly updated.
                    Tsi.Enable = doc.SelectSingleNode("//TsiConfiguration/Enable/text()", mgr).Value
                    Tsi.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", mgr).Value

                    tsiTargetNode = doc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", mgr)
                    If tsiTargetNode IsNot Nothing Then
                        ' InnerText is used here, so an empty PrintAfterReceived element sets an
                        ' empty string instead of being skipped.
                        Tsi.PrintAfterReceived = tsiTargetNode.InnerText
                    End If
                    tsiTargetNode = doc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", mgr)
                    If tsiTargetNode IsNot Nothing Then
                        ' Inside the optional TsiConfiguration2, all three text nodes are
                        ' required.
                        Tsi.TsiConfiguration2.Enable = doc.SelectSingleNode("//TsiConfiguration2/Enable/text()", mgr).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", mgr).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = doc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", mgr).Value

                        Dim tsiref As XmlNodeList = doc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        ' The list is replaced by a new collection, so entries from earlier calls
                        ' are dropped before the elements are added again.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New CTsiCollection
                        For Each xn As XmlNode In tsiref
                            Dim TsiData As New CTsiSetting
                            TsiData.Destination = xn.SelectSingleNode("Destination", mgr).InnerText
                            TsiData.Index = xn.SelectSingleNode("Index", mgr).InnerText

                            tsiTargetNode = xn.SelectSingleNode("TsiInfo/text()", mgr)
                            If tsiTargetNode IsNot Nothing Then
                                TsiData.TsiInfo = tsiTargetNode.Value
                            End If
                            Dim TsiSerializer As XmlSerializer = New XmlSerializer(GetType(CTsiSetting))
                            ' The children of Tsi are wrapped in a CTsiSetting element so that the
                            ' root carries that name. When deserialization returns an object, it
                            ' replaces TsiData, and the values read above are kept only if
                            ' Deserialize returns Nothing.
                            Dim obj As Object = TsiSerializer.Deserialize(New StringReader("<CTsiSetting>" + xn.InnerXml + "</CTsiSetting>"))
                            If obj IsNot Nothing Then
                                TsiData = CType(obj, CTsiSetting)
                            End If
                            ' Storing a Copy keeps list entries separate from the TsiData local.
                            Tsi.TsiConfiguration2.TsiList.Add(TsiData.Copy)
                            j = j + 1
                        Next
                    End If

                    ' "TsiConfiguration/TsiList/Tsi" needs TsiList as a direct child of a
                    ' TsiConfiguration element, so the Tsi entries under TsiConfiguration2 are not
                    ' picked up again.
                    Dim tsiList As XmlNodeList = doc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New CTsiCollection
                    For Each xn As XmlNode In tsiList
                        Dim TsiData As New CTsiSetting
                        TsiData.Destination = xn.SelectSingleNode("Destination", mgr).InnerText
                        TsiData.Index = xn.SelectSingleNode("Index", mgr).InnerText

                        tsiTargetNode = xn.SelectSingleNode("TsiInfo/text()", mgr)
                        If tsiTargetNode IsNot Nothing Then
                            TsiData.TsiInfo = tsiTargetNode.Value
                        End If
                        Dim TsiSerializer As XmlSerializer = New XmlSerializer(GetType(CTsiSetting))
                        ' Same wrapping as above: a Destination or Index missing from any Tsi
                        ' element throws before this point, and the method then returns False.
                        Dim obj As Object = TsiSerializer.Deserialize(New StringReader("<CTsiSetting>" + xn.InnerXml + "</CTsiSetting>"))
                        If obj IsNot Nothing Then
                            TsiData = CType(obj, CTsiSetting)
                        End If
                        Tsi.TsiList.Add(TsiData.Copy)
                        i = i + 1
                    Next
                End If
                ' True also covers messages without a TsiConfiguration element.
                Return True
            Catch ex As Exception
                tsiTargetNode = Nothing
                ' Lists that were already replaced keep the entries added before the failure.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set Fax.
        ''' </summary>
        ''' <param name="xmlMessage">Xml message string</param>
        ''' <param name="MessageNamespace">Message namespace</param>
        ''' <param name="fax">Fax information</param>
        ''' <returns>Return true if successful; otherwise, return false</returns>
        ''' <remarks>All member's value that cannot set from xmlMessage (user can't set via Web setting UI) are clear to defaul value.</remarks>
        Public Shared Function SetFax(xmlMessage As String, MessageNamespace As String, ByRef fax As CPermanentFax) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            ' Takes the first Fax element anywhere in the document. If there is none, OuterXml
            ' throws a NullReferenceException to the caller.
            Dim faxTargetNode As XmlNode = doc.SelectSingleNode("//Fax")
            Dim FaxSerializer As XmlSerializer = New XmlSerializer(GetType(CPermanentFax))
            ' Only the selected element's OuterXml is deserialized, so the rest of the message
            ' does not affect the result.
            Dim obj As Object = FaxSerializer.Deserialize(New StringReader(faxTargetNode.OuterXml))
            If obj IsNot Nothing Then
                ' The caller's reference is replaced by the new object, and no edit flag is set
                ' here.
                fax = CType(obj, CPermanentFax)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#End Region
    End Class
End Namespace
