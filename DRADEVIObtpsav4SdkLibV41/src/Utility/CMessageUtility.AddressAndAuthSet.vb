' Fills device data objects from XML response messages, with one shared function per setting kind.
' Each takes the message text, a namespace string and the target object by reference, and loads
' the text into an XmlDocument with its resolver cleared. It then either reads values node by
' node, or hands an element to XmlSerializer and takes the resulting object, in several cases
' marking it Registered. SetBox, SetTsi and SetFileListStamp return False on exceptions raised
' after loading and may leave the target partly updated; elsewhere, parse and missing-node
' exceptions reach the caller. None of the functions reads or writes class-level state, so they
' can be called in any order.
#Region " Imports "

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Utility
#End Region

Namespace Utility

    Partial Public Class CMessageUtility

#Region " Methods "

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set Box information.</summary>
        ''' <param name="xmlMessage">
        '''    xml message</param>
        ''' <param name="MessageNamespace">
        '''     xml namespace</param>
        ''' <param name="box">
        '''     Box</param>
        ''' <returns>
        '''     True(successful) /False( not found node )</returns>
        ''' -------------------------------------------------------------------------
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CBoxInfo) As Boolean

            ' Never assigned, so it is False when the Catch path falls through to the final
            ' Return.
            Dim result As Boolean
            Dim xmlNsmgr As XmlNamespaceManager
            Dim xmlNode As XmlNode
            Dim xmlDoc As New XmlDocument()

            ' No external DTDs or entities are fetched while the message is parsed.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so malformed XML throws to the caller instead of
            ' returning False.
            xmlDoc.LoadXml(xmlMessage)

            xmlNsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Any BoxInfo element anywhere in the document counts. Without one the function
                ' returns False and box is untouched.
                xmlNode = xmlDoc.SelectSingleNode("//BoxInfo")
                ' BoxID, attribute, type, name and search key are required. A missing or empty
                ' element has no text node, so .Value throws NullReferenceException, which is
                ' caught below; fields already assigned stay changed in box.
                If xmlNode IsNot Nothing Then
                    '' BoxNo
                    box.BoxID = xmlDoc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    '' BoxAttribute
                    box.ComInf.BoxAttribute.Attribute = xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    '' BoxType
                    box.ComInf.BoxAttribute.BoxType = xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    '' BoxName
                    box.ComInf.BoxName = xmlDoc.SelectSingleNode("//BoxInfo/Name/text()").Value
                    '' SearchKey
                    box.SearchKey = xmlDoc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                    '' CreateUserName
                    xmlNode = xmlDoc.SelectSingleNode("//BoxInfo/UserName")
                    ' An empty UserName, ServerName or TrackID element has no text node and is
                    ' skipped, keeping the previous value in box.
                    If xmlNode IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If
                    '' ServerName
                    xmlNode = xmlDoc.SelectSingleNode("//BoxInfo/ServerName")
                    If xmlNode IsNot Nothing Then
                        If xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                            box.ServerName = xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If
                    '' TrackID
                    xmlNode = xmlDoc.SelectSingleNode("//BoxInfo/TrackID")
                    If xmlNode IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If

                    'add v4: 5452
                    If xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                        box.CreateInf.CreatorName = xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If

                    ' Like CreatorName, ValidPassword is read only when its text node exists, so
                    ' an absent or empty element keeps the previous value.
                    If xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                        box.ValidPassword = xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If

                Else
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Reached when a required text node is missing. Control then passes through
                ' Finally to Return result, which yields False.
                xmlNode = Nothing
            Finally
                xmlNode = Nothing
                xmlDoc = Nothing
                xmlNsmgr = Nothing
            End Try

            Return result
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set Abbreviation information.</summary>
        ''' <param name="xmlMessage">
        ''' xml message</param>
        ''' <param name="MessageNamespace">
        '''    xml namespace</param>
        ''' <param name="Abbr">
        '''     Abbreviation</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean

            Dim xmlDoc As New XmlDocument()
            Dim objSer As XmlSerializer
            Dim objObject As Object
            Dim objReader As XmlNodeReader

            ' Whitespace-only nodes are kept, so the node reader hands them to the serializer as
            ' they appear in the message.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            ' The serializer reads from the root element, so the message root must be the element
            ' CAbbr maps to. A mismatch makes Deserialize throw InvalidOperationException to the
            ' caller.
            objReader = New Xml.XmlNodeReader(xmlDoc.DocumentElement)
            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr))
            objObject = objSer.Deserialize(objReader)

            If objObject IsNot Nothing Then
                Abbr = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr)
                ' Every abbreviation read here leaves with EditFlag Registered, replacing whatever
                ' deserialization produced for that field.
                Abbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Else
                Return False
            End If

        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set Group Abbreviation information.</summary>
        ''' <param name="xmlMessage">
        '''     xml message</param>
        ''' <param name="MessageNamespace">
        '''     xml namespace</param>
        ''' <param name="GroupAbbr">
        '''     GroupAbbreviation</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr) As Boolean

            Dim objSer As XmlSerializer
            Dim objObject As Object
            Dim objReader As StringReader
            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr))
            ' Unlike SetAbbr, the raw string is deserialized directly without loading it into an
            ' XmlDocument first. The message root must be the element CGroupAbbr maps to, or
            ' Deserialize throws.
            objReader = New StringReader(xmlMessage)
            objObject = objSer.Deserialize(objReader)

            If objObject IsNot Nothing Then
                GroupAbbr = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr)
                ' Set to Registered, as in SetAbbr.
                GroupAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set ProgramKey information.</summary>
        ''' <param name="xmlMessage">
        '''     xml message</param>
        ''' <param name="MessageNamespace">
        '''     namespace</param>
        ''' <param name="ProgramKey">
        '''     ProgramKey</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean

            Dim objSer As XmlSerializer
            Dim xmlDoc As New XmlDocument()
            Dim objObject As Object
            Dim objReader As XmlNodeReader

            xmlDoc.PreserveWhitespace = True
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            ' Deserializes from the root element, with the same root-match rule as SetAbbr.
            objReader = New Xml.XmlNodeReader(xmlDoc.DocumentElement)
            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey))
            objObject = objSer.Deserialize(objReader)

            If objObject IsNot Nothing Then
                ProgramKey = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey)
                ' Example: with isCompactXPS False, a FileFormat of CompactXps is rewritten to
                ' Pdf. Both flags default to True, which leaves the format as deserialized.
                If (isCompactXPS = False) Then
                    With ProgramKey.ScanConfiguration
                        If (.FileFormat = "CompactXps") Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ' Runs after the CompactXps check, so a value already turned into Pdf is not seen
                ' again. With both flags False, CompactXps and Xps both end up as Pdf, and other
                ' formats are kept.
                If (IsHdd = False) Then
                    With ProgramKey.ScanConfiguration
                        If (.FileFormat = "Xps") Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ProgramKey.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set Authentication information.</summary>
        ''' <param name="xmlMessage">
        '''     xml message</param>
        ''' <param name="MessageNamespace">
        '''      namespace</param>
        ''' <param name="AuthSetting">
        '''     Authentication setting</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

            Dim xmlDoc As New XmlDocument()
            Dim xmlNode As XmlNode
            Dim objSer As XmlSerializer
            Dim objObject As Object
            Dim objReader As StringReader
            Dim xmlNsmgr As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' Any AuthSetting element anywhere is used. If there is none, xmlNode is Nothing, and
            ' reading OuterXml throws NullReferenceException to the caller because there is no Try
            ' here.
            xmlNode = xmlDoc.SelectSingleNode("//AuthSetting")
            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting))
            objReader = New StringReader(xmlNode.OuterXml)
            objObject = objSer.Deserialize(objReader)

            If objObject IsNot Nothing Then
                AuthSetting = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting)
                AuthSetting.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered

                ' Each server entry whose IsEntryInfo is True is also marked Registered. An empty
                ' list runs the loop zero times (0 To -1). ServerSetting and its list must exist
                ' after deserialization, or this line throws.
                For i As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntryInfo Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                Next

                ' The function limits are then overwritten from the text nodes, whatever the
                ' serializer set for them.
                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    'CAWEBTEM-453 Begin : ADD V4: MIL-204
                    xmlNode = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    ' AddressManualInput is optional. When it is absent,
                    ' IsEnableAddressManualInput is set False instead of assigning a value.
                    If xmlNode IsNot Nothing Then
                        .EnableAddressManualInput = xmlNode.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    'CAWEBTEM-453 End : ADD V4: MIL-204
                    .EnableBox = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    ' Box, Copy and the limits after them are required. A missing or empty element
                    ' has no text node, so .Value throws to the caller after AuthSetting has
                    ' already been replaced.
                    .EnableCopy = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                    .EnableWebBrowser = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                    .EnableMobilePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                    .EnableUsbRead = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                End With

                Return True
            Else
                Return False
            End If
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set Authentication each card information.</summary>
        ''' <param name="xmlMessage">
        '''     xml message</param>
        ''' <param name="MessageNamespace">
        '''     namespace</param>
        ''' <param name="AuthDeviceSetting">
        '''     AuthDeviceSetting</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal cardType As String) As Boolean

            Dim xmlDoc As New XmlDocument()
            Dim objSer As XmlSerializer
            Dim objObject As Object
            Dim objReader As StringReader
            Dim xmlNsmgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList
            Dim dicCodeDoc As XmlDocument
            Dim dicCodeinf As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' As in SetAuthentication, a missing AuthDevice element makes OuterXml throw to the
            ' caller.
            Dim xmlNode = xmlDoc.SelectSingleNode("//AuthDevice")
            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting))
            objReader = New StringReader(xmlNode.OuterXml)
            objObject = objSer.Deserialize(objReader)

            If objObject IsNot Nothing Then
                AuthDeviceSetting = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting)
                ' String.Equals is an ordinal, case-sensitive match, so only exactly Ssfc adds
                ' discrimination codes. Any other card type returns the deserialized object
                ' unchanged.
                If "Ssfc".Equals(cardType) Then
                    xmlNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                    For Each xmlnode2 As XmlNode In xmlNodeList
                        dicCodeDoc = New XmlDocument
                        ' Each DiscriminationCode element is parsed on its own, so the
                        ' //DiscriminationCode query below can find only that one element. An
                        ' empty element has no text node, and .Value throws.
                        dicCodeDoc.LoadXml(xmlnode2.OuterXml)
                        dicCodeinf = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf
                        dicCodeinf.DiscriminationCode = dicCodeDoc.SelectSingleNode("//DiscriminationCode/text()").Value
                        ' Codes are appended to the list the deserializer left rather than to a
                        ' cleared one. The list must exist, or Add throws.
                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(dicCodeinf)
                    Next
                End If
                Return True
            Else
                Return False
            End If
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set TSI configuration information.</summary>
        ''' <param name="xmlMessage">
        '''    xml message</param>
        ''' <param name="MessageNamespace">
        '''     namespace</param>
        ''' <param name="Tsi">
        '''     TSI</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim xmlNode As XmlNode
            Dim xmlNsmgr As XmlNamespaceManager
            Dim objObject As Object
            Dim setting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting
            Dim xmlNodeList As XmlNodeList
            Dim xmlNodeList2 As XmlNodeList
            Dim objSer As XmlSerializer
            Dim result As Boolean

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            ' Unlike the other lookups, this one is checked. With no TsiConfiguration, Tsi is not
            ' changed and the function still returns True.
            xmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration")
            Try
                Dim cTsi2 As Integer = 0
                Dim cTsi1 As Integer = 0
                If xmlNode IsNot Nothing Then
                    ' Enable and NotExistSpecifiedBox are required. A missing text node throws, is
                    ' caught, and the function returns False with Tsi partly updated.
                    Tsi.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlNsmgr).Value
                    Tsi.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlNsmgr).Value
                    '' RPI
                    xmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", xmlNsmgr)
                    ' PrintAfterReceived is optional here and read with InnerText, so an empty
                    ' element gives an empty string.
                    If xmlNode IsNot Nothing Then
                        Tsi.PrintAfterReceived = xmlNode.InnerText
                    End If

                    ' TsiConfiguration2 must be a direct child. Its own fields are then found with
                    ' document-wide //TsiConfiguration2 paths, and all three fields are required.
                    xmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", xmlNsmgr)
                    If xmlNode IsNot Nothing Then
                        Tsi.TsiConfiguration2.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration2/Enable/text()", xmlNsmgr).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", xmlNsmgr).Value
                        'dump the RPI information into data object
                        Tsi.TsiConfiguration2.PrintAfterReceived = xmlDoc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", xmlNsmgr).Value
                        xmlNodeList2 = xmlDoc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")

                        ' The list is replaced rather than cleared, so whatever Tsi held before is
                        ' dropped.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiCollection
                        For Each xmlNode2 As XmlNode In xmlNodeList2
                            setting = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                            ' Destination and Index are required for each entry; TsiInfo is
                            ' optional.
                            setting.Destination = xmlNode2.SelectSingleNode("Destination", xmlNsmgr).InnerText
                            setting.Index = xmlNode2.SelectSingleNode("Index", xmlNsmgr).InnerText
                            xmlNode = xmlNode2.SelectSingleNode("TsiInfo/text()", xmlNsmgr)
                            If xmlNode IsNot Nothing Then
                                setting.TsiInfo = xmlNode.Value
                            End If
                            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            ' The entry's children are wrapped in a CTsiSetting root and
                            ' deserialized. When that yields an object it replaces the setting
                            ' filled in above, so the node-by-node values matter only if
                            ' Deserialize returns Nothing.
                            objObject = objSer.Deserialize(New StringReader("<CTsiSetting>" & xmlNode2.InnerXml & "</CTsiSetting>"))
                            If objObject IsNot Nothing Then setting = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            ' A copy is stored, so the setting variable can be reassigned on the
                            ' next pass.
                            Tsi.TsiConfiguration2.TsiList.Add(setting.Copy())
                            cTsi1 += 1
                        Next
                    End If

                    ' This path needs a TsiList directly under a TsiConfiguration element. The
                    ' TsiConfiguration2 list, nested one level deeper, is therefore not picked up
                    ' a second time.
                    xmlNodeList = xmlDoc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiCollection
                    For Each xmlNde As XmlNode In xmlNodeList
                        setting = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                        setting.Destination = xmlNde.SelectSingleNode("Destination", xmlNsmgr).InnerText
                        setting.Index = xmlNde.SelectSingleNode("Index", xmlNsmgr).InnerText
                        xmlNode = xmlNde.SelectSingleNode("TsiInfo/text()", xmlNsmgr)
                        If xmlNode IsNot Nothing Then
                            setting.TsiInfo = xmlNode.Value
                        End If
                        objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        ' Same wrapping and replacement rule as for the second configuration's
                        ' entries.
                        objObject = objSer.Deserialize(New StringReader("<CTsiSetting>" & xmlNde.InnerXml & "</CTsiSetting>"))
                        If objObject IsNot Nothing Then setting = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        Tsi.TsiList.Add(setting.Copy())
                        cTsi2 += 1
                    Next

                End If
                result = True
            Catch ex As Exception
                ' Any exception ends here, including a required node missing inside a list entry.
                ' Lists already replaced keep the entries added so far, and the function returns
                ' False.
                xmlNode = Nothing
                result = False
            End Try
            Return result
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Set FAX information.</summary>
        ''' <param name="xmlMessage">
        '''     xml message</param>
        ''' <param name="MessageNamespace">
        '''     namespace</param>
        ''' <param name="fax">
        '''     FAX</param>
        ''' <returns>
        '''     True(successful) /False(not serialized )</returns>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax) As Boolean

            Dim xmlDoc As New XmlDocument()
            Dim objSer As XmlSerializer
            Dim objObject As Object
            Dim objReader As StringReader
            Dim xmlNsmgr As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' A missing Fax element makes OuterXml throw to the caller, as there is no Try here.
            Dim xmlNode = xmlDoc.SelectSingleNode("//Fax")
            objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax))
            objReader = New StringReader(xmlNode.OuterXml)
            objObject = objSer.Deserialize(objReader)

            If objObject IsNot Nothing Then
                ' Unlike the address functions, no EditFlag is set; fax is simply replaced by the
                ' deserialized object.
                fax = CType(objObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Refills FileListStamp.RegistFileStampList from every Stamp element under any StampList,
        ''' deserializing each element separately. The existing object is modified in place, not
        ''' replaced.
        ''' </summary>
        Public Overloads Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            Dim doc As New XmlDocument 'Input message
            Dim count As Integer = 0
            doc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed XML still throws to the caller.
            doc.LoadXml(xmlMessage)
            Dim nsmgr = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim stamp As Object
            Dim setting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
            Dim xmlNodeList As XmlNodeList, xmlNode2 As XmlNode
            Dim objSer As XmlSerializer
            Try
                xmlNodeList = doc.SelectNodes("//StampList/Stamp")
                ' Cleared before the loop, so with no Stamp elements the list ends up empty and
                ' the function returns True. A Nothing FileListStamp throws here and returns False
                ' through the Catch.
                FileListStamp.RegistFileStampList.Clear()
                For Each xmlNode3 As XmlNode In xmlNodeList
                    xmlNode2 = xmlNode3
                    setting = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
                    objSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    ' Each Stamp element's own markup is deserialized, so its tag is the root the
                    ' CRegistFileStamp mapping must accept. A mismatch throws and returns False.
                    stamp = objSer.Deserialize(New StringReader(xmlNode2.OuterXml))
                    If stamp IsNot Nothing Then
                        setting = CType(stamp, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' Stops at the first entry that yields Nothing, leaving the stamps read
                        ' before it in the list.
                        Return False
                    End If
                    ' A copy is added, so the entries in the list are not the setting variable
                    ' that the next pass reassigns.
                    FileListStamp.RegistFileStampList.Add(setting.Copy())
                    count += 1
                Next
                Return True
            Catch ex As Exception
                xmlNode2 = Nothing
                Return False
            End Try

        End Function

#End Region

    End Class

End Namespace
