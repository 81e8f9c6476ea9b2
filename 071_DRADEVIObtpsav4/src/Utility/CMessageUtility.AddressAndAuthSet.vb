' Parses device XML messages into settings objects: boxes, abbreviated and group addresses,
' program keys, authentication, authentication devices, TSI fax routing, permanent fax settings
' and file stamps. Each method loads the message into its own XmlDocument, or hands it straight to
' XmlSerializer, and then either reads single text nodes by XPath or deserializes a whole element.
' The result goes into the ByRef argument, and the method returns True on success. The methods
' share no state and can be called in any order. The XPath paths carry no prefix, so they match
' only elements that are in no namespace.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Jobmonitor
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.DeviceSetting.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.DeviceSetting.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.DeviceSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.DeviceSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Scan.Settings
Imports DRADEVIO.bt.psa.v4.DataObjectV23.Device.DeviceSetting.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV31.Device.DeviceSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.DeviceSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.DeviceSetting.Permanent.Parameter
Imports System.Xml
Imports System.IO

Namespace Utility
    Partial Public Class CMessageUtility


        ''' <summary>
        ''' Fills the existing box from the first BoxInfo element at any depth. Some methods here
        ''' return False on failure, but malformed XML still raises from LoadXml, which sits outside
        ''' the Try.
        ''' </summary>
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As CBoxInfo) As Boolean

            Dim objDom As New System.Xml.XmlDocument
            ' With no resolver, the DOM does not fetch external DTDs or entities that the message
            ' refers to.
            objDom.XmlResolver = Nothing
            objDom.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(objDom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeBoxInfo As System.Xml.XmlNode = Nothing

            Try

                nodeBoxInfo = objDom.SelectSingleNode("//BoxInfo")

                If nodeBoxInfo Is Nothing Then Return False

                ' BoxID, Attribute, Type, Name and SearchKey are required. If one lacks a text
                ' node, SelectSingleNode gives Nothing and .Value throws, so the Catch returns
                ' False. Fields assigned before that point stay changed in box.
                box.BoxID = objDom.SelectSingleNode("//BoxInfo/BoxID/text()").Value

                box.ComInf.BoxAttribute.Attribute = objDom.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                box.ComInf.BoxAttribute.BoxType = objDom.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value

                box.ComInf.BoxName = objDom.SelectSingleNode("//BoxInfo/Name/text()").Value

                box.SearchKey = objDom.SelectSingleNode("//BoxInfo/SearchKey/text()").Value

                nodeBoxInfo = objDom.SelectSingleNode("//BoxInfo/UserName")
                ' An empty UserName or TrackID element has no text node and is skipped, as an
                ' empty ServerName is, keeping the previous value in box.
                If nodeBoxInfo IsNot Nothing AndAlso objDom.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                    box.CreateInf.UserName = objDom.SelectSingleNode("//BoxInfo/UserName/text()").Value
                End If

                nodeBoxInfo = objDom.SelectSingleNode("//BoxInfo/ServerName")

                If nodeBoxInfo IsNot Nothing AndAlso objDom.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                    box.ServerName = objDom.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                End If

                nodeBoxInfo = objDom.SelectSingleNode("//BoxInfo/TrackID")
                If nodeBoxInfo IsNot Nothing AndAlso objDom.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                    box.TrackID = objDom.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                End If

                ' CreatorName and ValidPassword need only their text node, not a separate element
                ' check. If the text node is absent, the old value is kept.
                If objDom.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                    box.CreateInf.CreatorName = objDom.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                End If

                If objDom.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                    box.ValidPassword = objDom.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                End If

            Catch ex As Exception
                nodeBoxInfo = Nothing
                Return False

            Finally
                ' Finally runs after either Return, and the return value has already been chosen
                ' by then.
                nodeBoxInfo = Nothing
                objDom = Nothing
                nsmgr = Nothing
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Replaces the caller's Abbr with a new object deserialized from the message's root
        ''' element. Errors raised by the serializer reach the caller.
        ''' </summary>
        Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As CAbbr) As Boolean

            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            ' Whitespace-only text nodes are kept in the DOM, so the serializer reads the element
            ' content as the message wrote it.
            objDom.PreserveWhitespace = True
            objDom.LoadXml(xmlMessage)

            ' The reader starts at the document element, so that root must be the element
            ' XmlSerializer expects for CAbbr. Any other root raises InvalidOperationException.
            Dim reader As New System.Xml.XmlNodeReader(objDom.DocumentElement)
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(CAbbr))
            Dim Obj As Object = serializer.Deserialize(reader)
            If Not Obj Is Nothing Then
                Abbr = CType(Obj, CAbbr)
                ' Modified and Appended are combined with a bitwise Or, so the record carries both
                ' flags at once.
                Abbr.EditFlag = CEnumDefine.EEditFlag.Modified Or CEnumDefine.EEditFlag.Appended

                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Same as SetAbbr, except the message string goes straight to the serializer through a
        ''' StringReader, with no XmlDocument step.
        ''' </summary>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean

            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(CGroupAbbr))
            Dim readerString As New System.IO.StringReader(xmlMessage)
            Dim obj As Object = serialize.Deserialize(readerString)

            If Not obj Is Nothing Then
                GroupAbbr = CType(obj, CGroupAbbr)
                GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Or CEnumDefine.EEditFlag.Appended
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Both optional flags default to True, which keeps the scan file format unchanged. Passing
        ''' False maps a format the target cannot handle to "Pdf".
        ''' </summary>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean

            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            objDom.PreserveWhitespace = True
            objDom.LoadXml(xmlMessage)
            Dim reader As New System.Xml.XmlNodeReader(objDom.DocumentElement)
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(CProgramKey))
            Dim obj As Object = serialize.Deserialize(reader)

            If Not obj Is Nothing Then
                ProgramKey = CType(obj, CProgramKey)
                'The function of scan is added as existing for the next version of MFPs.
                If Not isCompactXPS Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                'The function of scan to hard disk for the next version of MFPs.
                If Not IsHdd Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified Or CEnumDefine.EEditFlag.Appended
                Return True

            End If
            Return False

        End Function

        ''' <summary>
        ''' Deserializes the first AuthSetting element. It then reads the FunctionLimit values again
        ''' straight from the DOM, overwriting what the serializer set for them.
        ''' </summary>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As CAuthSetting) As Boolean

            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            objDom.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(objDom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' There is no Try in this method. If AuthSetting is absent, the node is Nothing,
            ' OuterXml throws, and the exception reaches the caller.
            Dim nodeAuthSetting As System.Xml.XmlNode = objDom.SelectSingleNode("//AuthSetting")

            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(CAuthSetting))
            ' Re-serializing the node as OuterXml lets AuthSetting sit at any depth while the
            ' serializer still sees it as the root.
            Dim readerString As New System.IO.StringReader(nodeAuthSetting.OuterXml)
            Dim obj As Object = serialize.Deserialize(readerString)

            If Not obj Is Nothing Then
                AuthSetting = CType(obj, CAuthSetting)
                AuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified Or CEnumDefine.EEditFlag.Appended

                ' Only server entries with IsEntryInfo True are flagged, and the others keep
                ' whatever the deserializer left. An empty list gives 0 To -1, so the loop does
                ' not run.
                For i As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntryInfo Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).EditFlag = CEnumDefine.EEditFlag.Modified Or CEnumDefine.EEditFlag.Appended
                    End If
                Next

                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    'Adding for IOT Rev10 support 'Minimum Function Limit at Authentication
                    Dim nodeAddressManualInput As XmlNode = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    ' AddressManualInput may be absent from the message. In that case,
                    ' IsEnableAddressManualInput is set to False instead of a value being read.
                    If nodeAddressManualInput IsNot Nothing Then
                        .EnableAddressManualInput = nodeAddressManualInput.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    'End for IOT Rev10 support 'Minimum Function Limit at Authentication
                    .EnableBox = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    ' From Box onward, each FunctionLimit child must have text. A missing one
                    ' makes .Value throw, and the exception reaches the caller.
                    .EnableCopy = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value

                    .EnableScan = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                    .EnableWebBrowser = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                    .EnableMobilePrint = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                    .EnableUsbRead = objDom.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                End With
                Return True

            End If

            Return False

        End Function

        ''' <summary>
        ''' Deserializes the first AuthDevice element. cardType only decides whether the Ssfc
        ''' discrimination codes are read on top of that. No EditFlag is set here.
        ''' </summary>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As CAuthDeviceSetting, ByVal cardType As String) As Boolean

            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            objDom.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(objDom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeAuthDevice As System.Xml.XmlNode = objDom.SelectSingleNode("//AuthDevice")

            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(CAuthDeviceSetting))
            Dim readerString As New System.IO.StringReader(nodeAuthDevice.OuterXml)
            Dim obj As Object = serialize.Deserialize(readerString)

            If Not obj Is Nothing Then
                AuthDeviceSetting = CType(obj, CAuthDeviceSetting)

                ' Calling Equals on the literal means a Nothing cardType simply gives False. The
                ' comparison is case-sensitive.
                If "Ssfc".Equals(cardType) Then
                    ' Every DiscriminationCode under the Ssfc path is taken. Each one is added
                    ' with Add, so it follows any entries the list already holds.
                    Dim ssfcNodeList As XmlNodeList = objDom.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting" & _
                                                                    "/Ssfc/DiscriminationCodeList/DiscriminationCode")
                    Dim tempDoc As XmlDocument
                    Dim DiscriminationCodeinf As CDiscriminationCodeinf
                    For Each dcd As XmlNode In ssfcNodeList
                        tempDoc = New XmlDocument
                        ' Loading each node into its own document makes
                        ' "//DiscriminationCode/text()" find that code's text and not the first
                        ' match in the whole message. An empty element has no text node and
                        ' throws.
                        tempDoc.LoadXml(dcd.OuterXml)
                        DiscriminationCodeinf = New CDiscriminationCodeinf
                        DiscriminationCodeinf.DiscriminationCode = tempDoc.SelectSingleNode("//DiscriminationCode/text()").Value
                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(DiscriminationCodeinf)
                    Next
                End If


                Return True

            End If

            Return False

        End Function

        'WI-1167 MF900OEM: Support FAX setting related to Broadcast

        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As CTsi) As Boolean
            ' Updates the existing Tsi object in place instead of replacing it, so Tsi and its
            ' TsiConfiguration2 must already exist. If there is no TsiConfiguration element,
            ' nothing changes and True is returned.
            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            objDom.LoadXml(xmlMessage)
            Dim nsmgr As New System.Xml.XmlNamespaceManager(objDom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            Dim TsiConfigurationxNd As System.Xml.XmlNode = objDom.SelectSingleNode("//TsiConfiguration")
            Dim tsiset As CTsiSetting
            Try
                Dim index As Integer = 0, index2 As Integer = 0
                If Not TsiConfigurationxNd Is Nothing Then

                    ' Enable and NotExistSpecifiedBox are required, and a missing one throws into
                    ' the Catch. PrintAfterReceived is optional and read through InnerText, so an
                    ' empty element gives "".
                    Tsi.Enable = objDom.SelectSingleNode("//TsiConfiguration/Enable/text()", nsmgr).Value
                    Tsi.NotExistSpecifiedBox = objDom.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", nsmgr).Value
                    Dim PrintAfterReceivedNode As XmlNode = objDom.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", nsmgr)
                    If Not PrintAfterReceivedNode Is Nothing Then
                        Tsi.PrintAfterReceived = PrintAfterReceivedNode.InnerText
                    End If

                    Dim temp As XmlNode = objDom.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", nsmgr)
                    If Not temp Is Nothing Then
                        ' These paths start with "//", so they search the whole document for
                        ' TsiConfiguration2 rather than reading under temp.
                        Tsi.TsiConfiguration2.Enable = objDom.SelectSingleNode("//TsiConfiguration2/Enable/text()", nsmgr).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = objDom.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", nsmgr).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = objDom.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", nsmgr).Value
                        Dim nodeList2 As XmlNodeList = objDom.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        Dim TsiObj2 As Object
                        Dim serialization2 As System.Xml.Serialization.XmlSerializer
                        ' The old TsiConfiguration2 list is dropped and rebuilt from the message,
                        ' so entries not in the message disappear.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New CTsiCollection
                        For Each node2 As XmlNode In nodeList2
                            tsiset = New CTsiSetting
                            ' Destination and Index must exist in each Tsi node or the Catch
                            ' returns False. TsiInfo is optional.
                            tsiset.Destination = node2.SelectSingleNode("Destination", nsmgr).InnerText
                            tsiset.Index = node2.SelectSingleNode("Index", nsmgr).InnerText
                            TsiConfigurationxNd = node2.SelectSingleNode("TsiInfo/text()", nsmgr)
                            If Not TsiConfigurationxNd Is Nothing Then
                                tsiset.TsiInfo = TsiConfigurationxNd.Value
                            End If
                            serialization2 = New System.Xml.Serialization.XmlSerializer(GetType(CTsiSetting))
                            ' The Tsi node's children are wrapped in a root named CTsiSetting, the
                            ' element name XmlSerializer expects by default for that type. When
                            ' this yields an object, it replaces tsiset, including the values read
                            ' by hand above.
                            TsiObj2 = serialization2.Deserialize(New System.IO.StringReader("<CTsiSetting>" + node2.InnerXml + "</CTsiSetting>"))
                            If Not TsiObj2 Is Nothing Then
                                tsiset = CType(TsiObj2, CTsiSetting)
                            End If
                            ' The list stores the result of Copy(), not tsiset itself.
                            Tsi.TsiConfiguration2.TsiList.Add(tsiset.Copy())
                            index2 = index2 + 1
                        Next

                    End If

                    ' "TsiConfiguration/TsiList" does not match the TsiList under
                    ' TsiConfiguration2, because the element names differ, so the two lists are
                    ' filled separately.
                    Dim nodeList As XmlNodeList = objDom.SelectNodes("//TsiConfiguration/TsiList/Tsi")


                    Dim TsiObj As Object
                    Dim serialization As System.Xml.Serialization.XmlSerializer
                    Dim TsiConfigurationNode As XmlNode
                    ' The main list is discarded and rebuilt in the same way as the
                    ' TsiConfiguration2 list.
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New CTsiCollection
                    For Each node As XmlNode In nodeList

                        tsiset = New CTsiSetting
                        tsiset.Destination = node.SelectSingleNode("Destination", nsmgr).InnerText
                        tsiset.Index = node.SelectSingleNode("Index", nsmgr).InnerText
                        TsiConfigurationNode = node.SelectSingleNode("TsiInfo/text()", nsmgr)
                        If Not TsiConfigurationNode Is Nothing Then
                            tsiset.TsiInfo = TsiConfigurationNode.Value
                        End If
                        serialization = New System.Xml.Serialization.XmlSerializer(GetType(CTsiSetting))
                        TsiObj = serialization.Deserialize(New System.IO.StringReader("<CTsiSetting>" + node.InnerXml + "</CTsiSetting>"))
                        If Not TsiObj Is Nothing Then
                            tsiset = CType(TsiObj, CTsiSetting)

                        End If
                        Tsi.TsiList.Add(tsiset.Copy())
                        index = index + 1
                    Next

                End If
                Return True
            Catch flex As Exception
                ' On any exception, False is returned. Fields and lists already replaced stay in
                ' their new, possibly partly filled state.
                TsiConfigurationxNd = Nothing
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Replaces fax with the first Fax element, deserialized as a whole, and sets no EditFlag.
        ''' If there is no Fax element, OuterXml throws to the caller.
        ''' </summary>
        Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As CPermanentFax) As Boolean
            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            objDom.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(objDom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeFax As System.Xml.XmlNode = objDom.SelectSingleNode("//Fax")
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(CPermanentFax))
            Dim readerString As New System.IO.StringReader(nodeFax.OuterXml)
            Dim obj As Object = serialize.Deserialize(readerString)


            If Not obj Is Nothing Then

                fax = CType(obj, CPermanentFax)

                Return True

            End If

            Return False

        End Function

        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As CFileListStamp) As Boolean
            Dim objDom As New System.Xml.XmlDocument
            objDom.XmlResolver = Nothing
            'WI-1085
            'When select "Number" display type, the number won’t be synchronized to all devices.
            Dim num As Integer = 0
            ' LoadXml sits outside the Try, so malformed XML raises to the caller instead of
            ' returning False.
            objDom.LoadXml(xmlMessage)
            Dim nsmgr As New System.Xml.XmlNamespaceManager(objDom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim NodeStamp As System.Xml.XmlNode
            Try
                ' Every Stamp under any StampList element is collected in document order.
                Dim nodeListStamp As XmlNodeList = objDom.SelectNodes("//StampList/Stamp")
                Dim stamp As CRegistFileStamp

                ' The list is cleared before parsing. A message with no stamps therefore leaves it
                ' empty and returns True, and a failure part-way leaves only the stamps read so
                ' far.
                FileListStamp.RegistFileStampList.Clear()

                For Each node As XmlNode In nodeListStamp


                    NodeStamp = node
                    stamp = New CRegistFileStamp
                    Dim serialization As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(CRegistFileStamp))
                    ' Each Stamp element's OuterXml is deserialized, so its own element name must
                    ' be the root that the serializer for CRegistFileStamp expects.
                    Dim Obj As Object = serialization.Deserialize(New System.IO.StringReader(NodeStamp.OuterXml))
                    If Not Obj Is Nothing Then
                        stamp = CType(Obj, CRegistFileStamp)
                    Else
                        ' Returning here skips the remaining Stamp nodes but keeps those already
                        ' added.
                        Return False
                    End If
                    FileListStamp.RegistFileStampList.Add(stamp.Copy())
                    num = num + 1
                Next

                Return True

            Catch ex As Exception

                NodeStamp = Nothing

                Return False

            End Try
        End Function
    End Class
End Namespace
