' Reads SOAP reply messages held as XML strings and copies values out of them: single text values
' such as AuthKey or AbbrNo, a fault record, write-failure flags on address collections, and
' device capability and job configuration objects. Each shared method parses its own XmlDocument
' with XmlResolver set to Nothing, so no state is shared between calls and they can be called in
' any order. Most lookups use unprefixed XPath, which matches only elements in no namespace. The
' SOAP Fault element is looked up first in the envelope namespace and then unqualified. Results
' come back as return values or through ByRef parameters. All methods but
' SetDefaultSendJobSendConfiguration turn exceptions raised inside their Try block into an empty
' string, Nothing or False, while a LoadXml placed before the Try lets malformed XML reach the
' caller.
Option Strict On
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Collections.Specialized

Namespace Utility

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Utility クラス。
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Partial Public Class CMessageUtility

#Region "メンバ定数宣言"

        ''' <summary>
        ''' Error code that marks an address entry as failed to write because a job was running. It
        ''' is compared by exact, case-sensitive equality with SetErrorCode values and with the
        ''' ErrorDetails text of a fault.
        ''' </summary>
        Public Const GENERAL_DURING_JOB_EXIST As String = "GeneralDuringJobExist"

#End Region '#Region "メンバ定数宣言"

#Region "メンバー定数宣言"
        ''' <summary>
        ''' SOAP 1.1 envelope namespace, bound to the env prefix so that a namespaced Fault element
        ''' can be found.
        ''' </summary>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
#End Region 'メンバー定数宣言

        ''' <summary>
        ''' Returns the text of the first AuthKey element in document order, or an empty string when
        ''' there is none or it has no text child. LoadXml runs outside the Try, so malformed XML
        ''' throws to the caller. The query has no prefix, so it matches only an AuthKey element in
        ''' no namespace.
        ''' </summary>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' Only the first text child is read, so for <AuthKey>ab<!--x-->cd</AuthKey> the
                ' result is ab.
                node = doc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Same lookup as ExtractAuthKey, for the first LockKey element: its first text child, or
        ''' an empty string when it is absent or empty. Malformed XML throws from LoadXml.
        ''' </summary>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Treats a reply as an acknowledgement when it contains no Fault element, neither in the
        ''' SOAP envelope namespace nor in no namespace. A Fault at any depth gives False, and so
        ''' does an exception from the lookups. An XML parse error is thrown to the caller because
        ''' LoadXml is outside the Try.
        ''' </summary>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("env", NM_SOAP_ENV)
            Dim faultNode As XmlNode
            Try
                ' The namespaced lookup runs first. The unqualified one is a fallback for replies
                ' whose Fault carries no namespace.
                faultNode = doc.SelectSingleNode("//env:Fault", nsManager)
                If faultNode Is Nothing Then
                    faultNode = doc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                faultNode = Nothing
            End Try
            ' Reached only from the catch, so a failed XPath evaluation is reported as not an
            ' acknowledgement.
            Return False
        End Function

        ''' <summary>
        ''' Returns the first AuthNo text in document order, or an empty string when there is none.
        ''' Parsing and matching follow the same rules as ExtractAuthKey.
        ''' </summary>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Returns the first AbbrNo text in document order, or an empty string. The search covers
        ''' the whole document, so in a reply carrying several AbbrNo elements only the first is
        ''' seen.
        ''' </summary>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Builds a CFault from the first Fault element, found in the SOAP envelope namespace or
        ''' else in no namespace. Returns Nothing when there is no Fault, when the XML does not
        ''' parse, or when a required value is missing. faultstring and ErrorDescription are copied
        ''' only when present, otherwise they keep whatever a new CFault holds.
        ''' </summary>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As DRADEVIO.bt.psa.v4.Data.CFault
            Dim fault As New DRADEVIO.bt.psa.v4.Data.CFault()
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            Dim faultNode As XmlNode
            Try
                doc.LoadXml(xmlMessage)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("env", NM_SOAP_ENV)
                nsManager.AddNamespace("m", MessageNamespace)
                faultNode = doc.SelectSingleNode("//env:Fault", nsManager)
                If faultNode Is Nothing Then
                    faultNode = doc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return Nothing
                End If
                ' faultcode, ResultInfo, FaultRequest and ErrorDetails are required. If one is
                ' missing, .Value throws and the catch turns the whole result into Nothing. These
                ' paths are read from the Fault found and need a Result element in
                ' MessageNamespace.
                fault.faultcode = faultNode.SelectSingleNode("faultcode/text()", nsManager).Value
                ' Each optional value is looked up twice, once to test for it and once to read it.
                If faultNode.SelectSingleNode("faultstring/text()", nsManager) IsNot Nothing Then
                    fault.faultstring = faultNode.SelectSingleNode("faultstring/text()", nsManager).Value
                End If
                fault.detail.Result.ResultInfo = faultNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsManager).Value
                fault.detail.Result.FaultRequest = faultNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsManager).Value
                fault.detail.Result.ErrorDetails = faultNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsManager).Value
                If faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsManager) IsNot Nothing Then
                    fault.detail.Result.ErrorDescription = faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsManager).Value
                End If
                Return fault
            Catch ex As Exception
                faultNode = Nothing
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Flags entries in abbrList whose AbbrNo equals the ID of a SetErrorCode element carrying
        ''' GeneralDuringJobExist, and reports whether the flagged count equals the number of
        ''' SetErrorCode elements. Returns False when there is no Fault, when parsing fails, or when
        ''' an exception is raised part way. In that last case, flags already set stay set.
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbrCollection) As Boolean
            Dim index As Integer
            Dim errorInfo As DRADEVIO.bt.psa.v4.Data.CSetErrorInfo
            Dim fault As New DRADEVIO.bt.psa.v4.Data.CFault()
            Dim errorCodeNodes As XmlNodeList
            Dim nsManager As XmlNamespaceManager
            Dim failedCount As Integer
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            failedCount = 0
            Dim faultNode As XmlNode
            Try
                doc.LoadXml(xmlMessage)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("env", NM_SOAP_ENV)
                nsManager.AddNamespace("m", MessageNamespace)
                faultNode = doc.SelectSingleNode("//env:Fault", nsManager)
                If faultNode Is Nothing Then
                    faultNode = doc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return False
                End If
                ' SetErrorCode elements are gathered from the whole document, not only from under
                ' the Fault found above.
                errorCodeNodes = doc.SelectNodes("//SetErrorCode")
                For Each errorCodeNode As XmlNode In errorCodeNodes
                    errorInfo = New DRADEVIO.bt.psa.v4.Data.CSetErrorInfo()
                    ' Each element is handed to SetErrorInfo as its own XML string together with a
                    ' fresh CSetErrorInfo. Its SetErrorCode and ID are then read back from that
                    ' object.
                    SetErrorInfo(errorCodeNode.OuterXml, MessageNamespace, errorInfo)
                    If GENERAL_DURING_JOB_EXIST.Equals(errorInfo.SetErrorCode) Then
                        ' The loop runs from 1 to Count and indexes with index - 1, so an empty
                        ' list skips it. Every matching entry is flagged, not just the first.
                        For index = 1 To abbrList.Count
                            If abbrList.Item(index - 1).AbbrNo = errorInfo.ID Then
                                abbrList.Item(index - 1).IsWriteFailDuringJobExecution = True
                                failedCount += 1
                            End If
                        Next
                    End If
                Next
                ' failedCount counts flagged entries, not error elements. Two SetErrorCode
                ' elements, both GeneralDuringJobExist and each matching one entry, give 2 = 2 and
                ' True. If one has another code, 1 <> 2 gives False. A Fault with no SetErrorCode
                ' gives 0 = 0 and True. An ID matching two entries adds 2 for a single element.
                If errorCodeNodes.Count = failedCount Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                faultNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sets IsWriteFailDuringJobExecution on every abbrList entry whose AbbrNo, parsed as an
        ''' integer, equals an AbbrNo listed under the first AbbrNgList element. Every path returns
        ''' Nothing, so callers see the outcome only through the flags in abbrList.
        ''' </summary>
        Public Shared Function GetFailedAbbrForAll(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.Data.CFault
            Dim fault As New DRADEVIO.bt.psa.v4.Data.CFault()
            Dim abbrNodes As XmlNodeList
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            Dim ngListNode As XmlNode
            Dim failedAbbrNo, listAbbrNo As Integer
            Dim abbrNoText As String
            Dim index As Integer
            Try
                doc.LoadXml(xmlMessage)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                ' With no AbbrNgList element, nothing is flagged.
                ngListNode = doc.SelectSingleNode("//AbbrNgList")
                If ngListNode Is Nothing Then
                    Return Nothing
                End If
                abbrNodes = ngListNode.SelectNodes("Abbr")
                If abbrNodes IsNot Nothing Then
                    For Each abbrNode As XmlNode In abbrNodes
                        abbrNoText = abbrNode.SelectSingleNode("AbbrNo/text()").Value
                        ' Both sides are compared as integers, so 007 in the reply matches 7 in
                        ' the list. A missing or non-numeric AbbrNo on either side throws. The
                        ' catch then ends the scan, and entries already flagged keep their flag.
                        failedAbbrNo = Integer.Parse(abbrNoText)
                        For index = 0 To abbrList.Count - 1
                            listAbbrNo = Integer.Parse(abbrList.Item(index).AbbrNo)
                            If failedAbbrNo = listAbbrNo Then
                                abbrList.Item(index).IsWriteFailDuringJobExecution = True
                            End If
                        Next
                    Next
                End If
            Catch ex As Exception
                ngListNode = Nothing
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Flags the first abbrList entry whose AbbrNo string equals abbr.AbbrNo, but only when the
        ''' reply holds a Fault whose ErrorDetails text is GeneralDuringJobExist. Returns True only
        ''' in that case. Unlike GetFailedAbbrForAll, the comparison is on strings, so 007 and 7 do
        ''' not match.
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbrCollection, ByVal abbr As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbr) As Boolean
            Dim index As Integer
            Dim fault As New DRADEVIO.bt.psa.v4.Data.CFault()
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            Dim faultNode As XmlNode
            Try
                doc.LoadXml(xmlMessage)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("env", NM_SOAP_ENV)
                nsManager.AddNamespace("m", MessageNamespace)
                faultNode = doc.SelectSingleNode("//env:Fault", nsManager)
                If faultNode Is Nothing Then
                    faultNode = doc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return False
                End If
                ' This path names env:Fault explicitly and starts from the document root, so it
                ' reads the first namespaced Fault. When the Fault found above is unqualified, or
                ' ErrorDetails is missing, the lookup yields Nothing, reading Value throws, and
                ' the catch returns False.
                fault.detail.Result.ErrorDetails = doc.SelectSingleNode("//env:Fault/detail/m:Result/ErrorDetails/text()", nsManager).Value
                If GENERAL_DURING_JOB_EXIST.Equals(fault.detail.Result.ErrorDetails) Then
                    For index = 1 To abbrList.Count
                        ' The method returns at the first match, so duplicate AbbrNo values in the
                        ' list leave later entries unflagged.
                        If abbrList.Item(index - 1).AbbrNo = abbr.AbbrNo Then
                            abbrList.Item(index - 1).IsWriteFailDuringJobExecution = True
                            Return True
                        End If
                    Next
                End If
                Return False
            Catch ex As Exception
                faultNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Works from an already parsed CSetErrorInfo of the Utility.Message namespace rather than
        ''' from XML. Returns True as soon as an entry's AbbrNo equals errErrorInfo.ID, whatever the
        ''' error code. The flag is set only when the code is GeneralDuringJobExist. Returns False
        ''' when no entry matches or an exception is raised, for example when abbrList is Nothing.
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByRef abbrList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbrCollection, ByVal errErrorInfo As DRADEVIO.bt.psa.v4.Utility.Message.CSetErrorInfo) As Boolean
            Dim index As Integer
            Try
                For index = 0 To abbrList.Count - 1
                    If abbrList.Item(index).AbbrNo = errErrorInfo.ID Then
                        If GENERAL_DURING_JOB_EXIST.Equals(errErrorInfo.SetErrorCode) Then
                            abbrList.Item(index).IsWriteFailDuringJobExecution = True
                        End If
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Copies the device's capability values from SupportFunction into supportFunction, and
        ''' returns False when there is no SupportFunction element. Copy, Print, Scan, Fax, Fax2,
        ''' Fax3, Fax4 and MfpEquipModel must all have text. If one is missing, reading Value throws
        ''' and the catch returns False, with the fields assigned before it already changed.
        ''' </summary>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//SupportFunction")
                If node Is Nothing Then
                    Return False
                End If
                ' Each path starts with //SupportFunction, so when several SupportFunction
                ' elements exist, each value comes from the first one in document order that has
                ' it.
                supportFunction.CopyInfo = doc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = doc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = doc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = doc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = doc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = doc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = doc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
                supportFunction.MfpEquipModel = doc.SelectSingleNode("//SupportFunction/MfpEquipModel/text()").Value
                ' SipAdapter, Ifax and IpAddressFax fall back to the string False when absent.
                ' Every later optional field is left at its current value when absent.
                node = doc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If node Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If node IsNot Nothing Then
                    supportFunction.UsbHostBoard = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If node IsNot Nothing Then
                    supportFunction.Bluetooth = node.Value
                End If
                ' The AppOption values sit one level deeper. If supportFunction.AppOption is
                ' Nothing and such a value is present, the assignment throws and the method
                ' returns False.
                node = doc.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.BizhubRA = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.SearchLdap = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UbiquitousClient = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UbiquitousStorage = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.FileTypeNoLicence = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UserControlCnt = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc2 = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If node IsNot Nothing Then
                    supportFunction.FtpPrinterFunc = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If node IsNot Nothing Then
                    supportFunction.CustomDocumentMode = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If node IsNot Nothing Then
                    supportFunction.DsBoard = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If node IsNot Nothing Then
                    supportFunction.AllowIPFilterSetting = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If node IsNot Nothing Then
                    supportFunction.PowerSaveTimeUpperLimitChange = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If node IsNot Nothing Then
                    supportFunction.TxReportImageAttach = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If node IsNot Nothing Then
                    supportFunction.SlidePanel = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/TouchPanel/text()")
                If node IsNot Nothing Then
                    supportFunction.TouchPanel = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
                If node IsNot Nothing Then
                    supportFunction.LocalInterfaceKit = node.Value
                End If
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Replaces extensionFunction with a CExtensionFunction deserialized from the first
        ''' ExtensionFunction element. Returns False, leaving the passed object untouched, when
        ''' there is no such element or when deserialization throws or yields Nothing. Malformed XML
        ''' throws from LoadXml, which is outside the Try.
        ''' </summary>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
            Dim nsManager As XmlNamespaceManager
            Dim deserialized As Object
            Dim serializer As XmlSerializer
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode = doc.SelectSingleNode("//ExtensionFunction")
            Try
                If node IsNot Nothing Then
                    serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CExtensionFunction))
                    ' XmlSerializer needs the element's name and namespace to match the root that
                    ' CExtensionFunction maps to. A mismatch makes Deserialize throw, which ends
                    ' in the catch.
                    deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                    If deserialized IsNot Nothing Then
                        ' The ByRef parameter now refers to the new object, so any other reference
                        ' the caller kept to the old one still sees the old values.
                        extensionFunction = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    End If
                    Return False
                End If
            Catch ex As Exception
                deserialized = Nothing
                serializer = Nothing
                node = Nothing
                doc = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Replaces the job, fax, print, scan and send configuration parts of SendJobInf, in that
        ''' order, with objects deserialized from the first element of each kind in the reply. A
        ''' section absent from the reply leaves that part as it was. A section that deserializes to
        ''' Nothing returns False at once and keeps the parts already replaced. No exception is
        ''' caught, so parse and deserialization errors reach the caller. Returns True when every
        ''' present section was replaced, including when none are present.
        ''' </summary>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CSendJobInf) As Boolean
            Dim nsManager As XmlNamespaceManager
            Dim deserialized As Object
            Dim serializer As XmlSerializer
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode = doc.SelectSingleNode("//JobCommonConfiguration")
            If node IsNot Nothing Then
                ' SetDefault is called on the current object before it is replaced.
                ' PrintConfiguration and SendConfiguration get no such call.
                SendJobInf.JobCommonConfiguration.SetDefault()
                serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CJobCommonConfiguration))
                deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                If deserialized IsNot Nothing Then
                    SendJobInf.JobCommonConfiguration = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    Return False
                End If
            End If
            node = doc.SelectSingleNode("//FaxConfiguration")
            If node IsNot Nothing Then
                SendJobInf.FaxConfiguration.SetDefault()
                serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CFaxConfiguration))
                deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                If deserialized IsNot Nothing Then
                    SendJobInf.FaxConfiguration = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            End If
            node = doc.SelectSingleNode("//PrintConfiguration")
            If node IsNot Nothing Then
                serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CPrintConfiguration))
                deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                If deserialized IsNot Nothing Then
                    SendJobInf.PrintConfiguration = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            End If
            node = doc.SelectSingleNode("//ScanConfiguration")
            If node IsNot Nothing Then
                SendJobInf.ScanConfiguration.SetDefault()
                serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CScanConfiguration))
                deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                If deserialized IsNot Nothing Then
                    SendJobInf.ScanConfiguration = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CScanConfiguration)
                    ' The three scan options are forced to False whatever the reply says.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            End If
            ' This is reached whether or not the reply has a ScanConfiguration, unless the scan
            ' section failed to deserialize.
            node = doc.SelectSingleNode("//SendConfiguration")
            If node IsNot Nothing Then
                serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CSendConfiguration))
                deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                If deserialized IsNot Nothing Then
                    SendJobInf.SendConfiguration = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CSendConfiguration)
                    Return True
                End If
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Replaces LoadingOption with a CLoadingOption deserialized from the first Option element.
        ''' Returns False when there is no Option element or when deserialization throws. When
        ''' deserialization gives Nothing, it still returns True and leaves LoadingOption unchanged.
        ''' </summary>
        Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//Option")
                If node Is Nothing Then
                    Return False
                End If
                Dim deserialized As Object
                Dim serializer As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CLoadingOption))
                deserialized = serializer.Deserialize(New StringReader(node.OuterXml))
                If deserialized IsNot Nothing Then
                    LoadingOption = CType(deserialized, DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CLoadingOption)
                End If
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Appends the inner XML of every Api element under an ApiList to messageList without
        ''' clearing it first, so calling twice with the same reply adds each entry twice. Returns
        ''' False when there is no ApiList or an exception occurs, for example when messageList is
        ''' Nothing. An ApiList with no Api children returns True and adds nothing.
        ''' </summary>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As StringCollection) As Boolean
            Dim nsManager As XmlNamespaceManager
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim apiNodes As XmlNodeList
            Dim apiListNode As XmlNode
            Try
                apiListNode = doc.SelectSingleNode("//ApiList")
                If apiListNode Is Nothing Then
                    Return False
                End If
                apiNodes = doc.SelectNodes("//ApiList/Api")
                For Each apiNode As XmlNode In apiNodes
                    ' InnerXml keeps any markup inside Api, so <Api>GetData</Api> adds GetData,
                    ' but <Api><Name>X</Name></Api> adds <Name>X</Name>. Api elements under every
                    ' ApiList are taken, not only those under the first.
                    messageList.Add(apiNode.InnerXml)
                Next
                Return True
            Catch ex As Exception
                apiListNode = Nothing
            End Try
            Return False
        End Function

    End Class
End Namespace
