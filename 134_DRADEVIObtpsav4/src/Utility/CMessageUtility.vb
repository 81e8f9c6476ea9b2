' Reads SOAP reply messages given as XML strings and either returns selected values or copies them
' into result objects. Each shared method parses its own XmlDocument from the string, so no state
' is kept between calls and the methods can be called in any order. Simple lookups return the
' first matching text node, or an empty string when there is none. Fault handling finds a Fault
' element in the SOAP 1.1 envelope namespace or in no namespace, then builds a CFault or flags
' CAbbr entries whose write failed because a job was running. Larger sections are copied field by
' field or handed to XmlSerializer and stored into ByRef arguments.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Compared with String.Equals, so only an exact, case-sensitive match counts. The
        ''' per-entry SetErrorCode and the fault's ErrorDetails are both tested against this value.
        ''' </summary>
        Public Const GENERAL_DURING_JOB_EXIST As String = "GeneralDuringJobExist"
        ''' <summary>
        ''' SOAP 1.1 envelope namespace, bound to the prefix env so that //env:Fault finds a Fault
        ''' element qualified by it.
        ''' </summary>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

        ''' <summary>
        ''' Returns the text of the first AuthKey element anywhere in the message, in document
        ''' order. Returns an empty string when there is no such element or it has no text child.
        ''' The XPath name has no prefix, so it matches only an AuthKey element in no namespace; one
        ''' in MessageNamespace or under a default namespace is not found. LoadXml runs before the
        ''' Try, so empty or malformed input throws XmlException to the caller instead of returning
        ''' an empty string.
        ''' </summary>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' text() selects only the first text child, so <AuthKey>ab<!--x-->cd</AuthKey>
                ' yields ab.
                node = xmlDoc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function


        ''' <summary>
        ''' Same lookup as ExtractAuthKey, applied to the LockKey element. It takes the first match
        ''' in document order, returns an empty string when the element is absent or has no text,
        ''' and lets an XmlException from LoadXml pass to the caller.
        ''' </summary>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String


            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            Dim node As XmlNode
            Try
                node = xmlDoc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function

        ''' <summary>
        ''' Treats a reply as an acknowledgement when it holds no Fault element. The check looks
        ''' first in the SOAP envelope namespace and then in no namespace. A Fault element in any
        ''' other namespace is not seen, so such a reply still counts as an acknowledgement.
        ''' </summary>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("env", NM_SOAP_ENV)
            Try
                node = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)
                If node Is Nothing Then
                    node = xmlDoc.SelectSingleNode("//Fault")
                End If
                If node Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' If a lookup throws, control leaves the Try without a Return, and the function
                ' ends with the Boolean default, False.
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the text of the first AuthNo element in no namespace, or an empty string when it
        ''' is absent or empty. Malformed XML throws from LoadXml before the Try.
        ''' </summary>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                node = document.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function
        ''' <summary>
        ''' Returns the text of the first AbbrNo element in no namespace, or an empty string when it
        ''' is absent or empty. Malformed XML throws from LoadXml before the Try.
        ''' </summary>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                node = document.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function
        ''' <summary>
        ''' Builds a CFault from the first Fault element. Returns Nothing when the reply has no
        ''' Fault or when any required part is missing. faultcode, ResultInfo, FaultRequest and
        ''' ErrorDetails are read without a null check, so a missing one makes .Value throw a
        ''' NullReferenceException, which the Catch absorbs. faultstring and ErrorDescription are
        ''' copied only when present. LoadXml is inside the Try here, so malformed input also yields
        ''' Nothing rather than an exception.
        ''' </summary>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault
            Dim fault As New CFault
            Dim xmlDoc As New XmlDocument
            Dim node As XmlNode

            Try
                xmlDoc.LoadXml(xmlMessage)

                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)


                ' Paths below are relative to the Fault element found here. faultcode and
                ' faultstring carry no prefix, so they match only children in no namespace, which
                ' is how SOAP 1.1 writes them.
                node = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)

                If node Is Nothing Then
                    node = xmlDoc.SelectSingleNode("//Fault")
                End If
                If node Is Nothing Then
                    Return Nothing
                End If

                ' Obligation
                fault.faultcode = node.SelectSingleNode("faultcode/text()", nsmgr).Value
                ' Optional
                If node.SelectSingleNode("faultstring/text()", nsmgr) IsNot Nothing Then
                    fault.faultstring = node.SelectSingleNode("faultstring/text()", nsmgr).Value
                End If
                ' Obligation
                fault.detail.Result.ResultInfo = node.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value
                ' Obligation
                fault.detail.Result.FaultRequest = node.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value
                ' ErrorDetails has no presence check, so it is as required as ResultInfo. In every
                ' detail path, Result must be in MessageNamespace (prefix m), while its children
                ' must be in no namespace. If Result sits in any other namespace, every required
                ' lookup fails and the method returns Nothing.
                fault.detail.Result.ErrorDetails = node.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value
                If node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) IsNot Nothing Then
                    fault.detail.Result.ErrorDescription = node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
                End If

                Return fault

            Catch ex As Exception
                node = Nothing
            End Try
            ' Reached only after an exception. Callers therefore cannot tell a parse failure from
            ' a reply without a Fault, since both give Nothing.
            Return Nothing

        End Function

        ''' <summary>
        ''' For a package reply, flags each CAbbr whose AbbrNo equals the ID of a SetErrorCode entry
        ''' carrying GeneralDuringJobExist. The return value reports whether the number of flags
        ''' equals the number of SetErrorCode entries. A reply without any Fault element returns
        ''' False before anything is flagged. Any exception returns False, but flags set before it
        ''' stay set on the caller's objects.
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As CAbbrCollection) As Boolean
            Dim fault As New CFault
            Dim xmlDoc As New XmlDocument
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager
            Dim count As Integer = 0

            Try
                xmlDoc.LoadXml(xmlMessage)

                nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)


                node = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)

                If node Is Nothing Then
                    node = xmlDoc.SelectSingleNode("//Fault")
                End If
                If node Is Nothing Then
                    Return False
                End If

                ' SetErrorCode elements are gathered from the whole document, not only from inside
                ' the Fault found above.
                Dim xmlList As XmlNodeList = xmlDoc.SelectNodes("//SetErrorCode")
                Dim errorInfo As CSetErrorInfo
                For Each errorNode As XmlNode In xmlList
                    errorInfo = New CSetErrorInfo
                    ' SetErrorInfo receives the element's own markup as a separate message and
                    ' fills errorInfo. The SetErrorCode and ID it leaves there drive the matching
                    ' below.
                    SetErrorInfo(errorNode.OuterXml, MessageNamespace, errorInfo)
                    If GENERAL_DURING_JOB_EXIST.Equals(errorInfo.SetErrorCode) Then
                        ' Every list entry is checked, so duplicate AbbrNo values in abbrList are
                        ' all flagged, and each one adds one to count.
                        For i As Integer = 1 To abbrList.Count
                            If abbrList.Item(i - 1).AbbrNo = errorInfo.ID Then
                                ' In case Error, if Write False, set flag
                                abbrList.Item(i - 1).IsWriteFailDuringJobExecution = True
                                count += 1
                            End If
                        Next

                    End If
                Next

                ' Worked example: three SetErrorCode entries, two with GeneralDuringJobExist each
                ' matching one AbbrNo and one with another code, give count 2 against 3 and return
                ' False. With no SetErrorCode entries, count 0 equals 0, so a reply that has a
                ' Fault returns True. Duplicates can push count past the entry count, which also
                ' returns False.
                If xmlList.Count = count Then
                    Return True
                Else
                    Return False
                End If


            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Flags every CAbbr whose AbbrNo is listed under the AbbrNgList element. The result
        ''' reaches the caller only through those flags, because every path returns Nothing. Both
        ''' AbbrNo values are parsed as integers before comparing, so 007 in the reply matches 7 in
        ''' the list.
        ''' </summary>
        Public Shared Function GetFailedAbbrForAll(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As CAbbrCollection) As CFault
            Dim fault As New CFault
            Dim xmlDoc As New XmlDocument
            Dim listNode As XmlNode

            Try
                xmlDoc.LoadXml(xmlMessage)
                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                ' Abbr items are taken only from the first AbbrNgList in document order; any later
                ' AbbrNgList is ignored.
                listNode = xmlDoc.SelectSingleNode("//AbbrNgList")

                If listNode Is Nothing Then
                    Return Nothing
                End If

                Dim xmlList As XmlNodeList = listNode.SelectNodes("Abbr")

                If xmlList IsNot Nothing Then
                    For Each item As XmlNode In xmlList
                        ' A missing AbbrNo child, or a value Integer.Parse rejects, throws, and
                        ' the Catch stops the loop there. Entries flagged earlier keep their flag,
                        ' and later Abbr items are not processed.
                        Dim xmlAbbrNo As Integer = Integer.Parse(item.SelectSingleNode("AbbrNo/text()").Value)
                        Dim abbrNo As Integer
                        ' In case Error, if Write False, set flag
                        For i As Integer = 0 To abbrList.Count - 1
                            ' The list's AbbrNo is parsed on every pass, so a single non-numeric
                            ' entry in abbrList aborts matching while the first Abbr item is still
                            ' being processed.
                            abbrNo = Integer.Parse(abbrList.Item(i).AbbrNo)
                            If xmlAbbrNo = abbrNo Then
                                abbrList.Item(i).IsWriteFailDuringJobExecution = True
                            End If
                        Next
                    Next
                End If
            Catch ex As Exception
                listNode = Nothing
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Single-device variant: when the Fault's ErrorDetails is exactly GeneralDuringJobExist,
        ''' flags the first CAbbr in abbrList with the same AbbrNo as abbr. Returns True only in
        ''' that case. No Fault, a different error text, or no matching entry returns False. A
        ''' missing detail/Result/ErrorDetails path makes .Value throw, which is caught and also
        ''' returns False.
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As CAbbrCollection, ByVal abbr As CAbbr) As Boolean
            Dim fault As New CFault
            Dim xmlDoc As New XmlDocument
            Dim node As XmlNode

            Try
                xmlDoc.LoadXml(xmlMessage)
                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)

                node = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)
                If node Is Nothing Then
                    node = xmlDoc.SelectSingleNode("//Fault")
                End If
                If node Is Nothing Then
                    Return False
                End If

                fault.detail.Result.ErrorDetails = node.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value
                If GENERAL_DURING_JOB_EXIST.Equals(fault.detail.Result.ErrorDetails) Then
                    For i As Integer = 1 To abbrList.Count
                        If abbrList.Item(i - 1).AbbrNo = abbr.AbbrNo Then
                            ' In case Error, if Write False, set flag
                            abbrList.Item(i - 1).IsWriteFailDuringJobExecution = True
                            ' Returns at the first match, so a duplicate AbbrNo later in the list
                            ' stays unflagged, unlike the package overload that reads the XML.
                            Return True
                        End If
                    Next
                End If
                Return False
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' the method of setting Write error status for single device 
        ''' </summary>
        ''' <param name="abbrList">AbbrList for set</param>
        ''' <param name="errErrorInfo">Set error information</param>
        ''' <returns>True:success False:error</returns>
        ''' <remarks></remarks>
        Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByRef abbrList As CAbbrCollection, ByVal errErrorInfo As Message.CSetErrorInfo) As Boolean

            Try

                For i As Integer = 0 To abbrList.Count - 1
                    ' True only means an entry with errErrorInfo.ID was found. The flag is set
                    ' only when SetErrorCode is GeneralDuringJobExist, so a found entry with
                    ' another code returns True without a flag. Only the first matching entry is
                    ' considered.
                    If abbrList.Item(i).AbbrNo = errErrorInfo.ID Then
                        If GENERAL_DURING_JOB_EXIST.Equals(errErrorInfo.SetErrorCode) Then
                            abbrList.Item(i).IsWriteFailDuringJobExecution = True
                        End If
                        Return True
                    End If
                Next

                ' An ID with no matching entry returns False, and an empty abbrList reaches this
                ' point at once.
                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

#Region "set support function Object"

        ''' <summary>
        ''' Extract information of support function from xmlMessage and store them into SupportFunction
        ''' </summary>
        ''' <param name="xmlMessage">DeviceGetStatus message</param>
        ''' <param name="MessageNamespace">Namespace of DeviceGetStatus</param>
        ''' <param name="supportFunction">CSupportFunction to store all information</param>
        ''' <returns>Return True if extract successfully and False if not.</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As CSupportFunction) As Boolean

            Dim xmlDoc As New XmlDocument
            ' LoadXml runs before the Try, so malformed input throws to the caller rather than
            ' returning False.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' Only the presence of some SupportFunction element is checked here. Each field
                ' below searches the whole document again and takes the first match in document
                ' order.
                node = xmlDoc.SelectSingleNode("//SupportFunction")
                If node Is Nothing Then
                    Return False
                End If
                ' Copy through Fax4 are required. A missing one makes .Value throw; the Catch
                ' swallows it and the function ends with the default False. Fields assigned before
                ' that point have already been changed in supportFunction.
                supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = xmlDoc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = xmlDoc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
                ' option
                node = xmlDoc.SelectSingleNode("//SupportFunction/MfpEquipModel/text()")
                If node Is Nothing Then
                Else
                    supportFunction.MfpEquipModel = node.Value
                End If
                ' option
                node = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If node Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If
                ' option
                node = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If
                ' option
                node = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If
                ' option
                node = xmlDoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If node Is Nothing Then
                Else
                    supportFunction.UsbHostBoard = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If node Is Nothing Then
                Else
                    supportFunction.Dsc = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If node Is Nothing Then
                Else
                    supportFunction.Bluetooth = node.Value
                End If


                ' AppOption values are written into the object already held in
                ' supportFunction.AppOption, not into a new one.
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AppOption.BizhubRA = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AppOption.SearchLdap = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AppOption.UbiquitousClient = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AppOption.UbiquitousStorage = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AppOption.FileTypeNoLicence = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AppOption.UserControlCnt = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If node Is Nothing Then
                Else
                    supportFunction.Dsc2 = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If node Is Nothing Then
                Else
                    supportFunction.FtpPrinterFunc = node.Value
                End If


                node = xmlDoc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If node Is Nothing Then
                Else
                    supportFunction.CustomDocumentMode = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If node Is Nothing Then
                Else
                    supportFunction.DsBoard = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If node Is Nothing Then
                Else
                    supportFunction.AllowIPFilterSetting = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If node Is Nothing Then
                Else
                    supportFunction.PowerSaveTimeUpperLimitChange = node.Value
                End If


                node = xmlDoc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If node Is Nothing Then
                Else
                    supportFunction.TxReportImageAttach = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If node Is Nothing Then
                Else
                    supportFunction.SlidePanel = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/TouchPanel/text()")
                If node Is Nothing Then
                Else
                    supportFunction.TouchPanel = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
                If node Is Nothing Then
                Else
                    supportFunction.LocalInterfaceKit = node.Value
                End If
                ' When the element is absent, IsMultiLanSupport is set to False. When it is
                ' present, only the MultiLanSupport text is assigned, and IsMultiLanSupport is
                ' left as it was.
                node = xmlDoc.SelectSingleNode("//SupportFunction/MultiLanSupport/text()")
                If node Is Nothing Then
                    supportFunction.IsMultiLanSupport = False
                Else
                    supportFunction.MultiLanSupport = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//SupportFunction/ManualStapleFunction/text()")
                If node Is Nothing Then
                Else
                    supportFunction.ManualStapleFunction = node.Value
                End If

                ' True means every required field was found; optional fields may still hold
                ' earlier values.
                Return True

            Catch ex As Exception
                node = Nothing
            End Try

        End Function


#End Region

#Region "ExtensionFunction Configuration Information"

        ''' <summary>
        ''' Extract Information of extensionFunction from  xmlMessage and store them to CExtensionFunction
        ''' </summary>
        ''' <param name="xmlMessage">DeviceGetStatus message</param>
        ''' <param name="MessageNamespace">MessageNamespace of DeviceGetStatus</param>
        ''' <param name="extensionFunction">CExtensionFunction instance to store the information into</param>
        ''' <returns>If successfully, Return True, or return false. </returns>
        ''' <remarks></remarks>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As CExtensionFunction) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The node is looked up before the Try. When no ExtensionFunction element exists, the
            ' Try body does nothing and the function ends with the default False, leaving the
            ' caller's object unchanged.
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//ExtensionFunction")
            Dim obj As Object

            Try
                If node IsNot Nothing Then
                    ' deserialization
                    Dim serializer As XmlSerializer = New XmlSerializer(GetType(CExtensionFunction))
                    ' XmlSerializer builds a fresh CExtensionFunction from the element's markup,
                    ' and the ByRef argument is replaced by it, so no value from the caller's
                    ' earlier object survives. A mismatch between the element and the class
                    ' mapping throws InvalidOperationException, which is caught and gives False.
                    obj = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                    If obj IsNot Nothing Then
                        extensionFunction = DirectCast(obj, CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                obj = Nothing
                node = Nothing
                xmlDoc = Nothing
            End Try
        End Function

#End Region

#Region "Default SendConfiguration Information"
        ''' <summary>
        ''' Get Send Setting from XML
        ''' </summary>
        ''' <param name="xmlMessage">AddressBook Message</param>
        ''' <param name="MessageNamespace">Namespace of message</param>
        ''' <param name="SendJobInf">Instance of CSendJobInf for store the return result</param>
        ''' <returns> Return true if Successful or return false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As CSendJobInf) As Boolean
            ' This method has no Try, so parse and deserialization errors propagate to the caller.
            ' Sections are handled in a fixed order: JobCommonConfiguration, FaxConfiguration,
            ' PrintConfiguration, then ScanConfiguration or, failing that, SendConfiguration. An
            ' absent section leaves its property as it was.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode = xmlDoc.SelectSingleNode("//JobCommonConfiguration")
            ' Obtain this element
            If node IsNot Nothing Then
                SendJobInf.JobCommonConfiguration.SetDefault()
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CJobCommonConfiguration))
                Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.JobCommonConfiguration = DirectCast(obj, CJobCommonConfiguration)
                Else
                    ' A Nothing result returns False at once, so later sections are not read.
                    Return False
                End If
            End If

            ' Obtain this element
            node = xmlDoc.SelectSingleNode("//FaxConfiguration")
            If node IsNot Nothing Then
                SendJobInf.FaxConfiguration.SetDefault()
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CFaxConfiguration))
                Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.FaxConfiguration = DirectCast(obj, CFaxConfiguration)
                Else
                    Return False
                End If
            End If

            node = xmlDoc.SelectSingleNode("//PrintConfiguration")
            If node IsNot Nothing Then
                ' PrintConfiguration gets no SetDefault call before it is replaced, unlike the job
                ' common, fax and scan sections.
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CPrintConfiguration))
                Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.PrintConfiguration = DirectCast(obj, CPrintConfiguration)
                Else
                    Return False
                End If
            End If

            ' ScanConfiguration takes precedence. SendConfiguration is read only when no
            ' ScanConfiguration exists, so a reply with both updates only ScanConfiguration.
            node = xmlDoc.SelectSingleNode("//ScanConfiguration")
            If node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//SendConfiguration")
                If node Is Nothing = False Then
                    Dim serializer As XmlSerializer = New XmlSerializer(GetType(CSendConfiguration))
                    Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                    If obj IsNot Nothing Then
                        SendJobInf.SendConfiguration = DirectCast(obj, CSendConfiguration)
                        Return True
                    Else
                        Return False
                    End If
                End If
                ' With neither element present, the method still reports True.
                Return True
            End If

            ' Obtain this element
            SendJobInf.ScanConfiguration.SetDefault()
            Dim ser As XmlSerializer = New XmlSerializer(GetType(CScanConfiguration))
            Dim ojb2 As Object = ser.Deserialize(New System.IO.StringReader(node.OuterXml))
            If ojb2 IsNot Nothing Then
                SendJobInf.ScanConfiguration = DirectCast(ojb2, CScanConfiguration)
                ' These three flags are forced to False whatever the XML said, so their values
                ' never come from the reply.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "bug 5383"
        ''' <summary>
        ''' Replaces LoadingOption with a CLoadingOption deserialized from the first Option element,
        ''' and returns False when there is no Option element. If Deserialize yields Nothing, the
        ''' argument is kept and True is still returned. A deserialization exception is caught, and
        ''' the function ends with the default False. LoadXml sits outside the Try, so malformed XML
        ''' throws to the caller.
        ''' </summary>
        Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As CLoadingOption) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try

                ' //Option matches an Option element at any depth and takes the first one in
                ' document order.
                node = xmlDoc.SelectSingleNode("//Option")
                If node Is Nothing Then
                    Return False
                End If

                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CLoadingOption))
                Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    LoadingOption = DirectCast(obj, CLoadingOption)
                End If

                Return True

            Catch ex As Exception
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Appends the inner markup of each Api element under ApiList to messageList, and returns
        ''' False when there is no ApiList. An ApiList with no Api children returns True with the
        ''' list unchanged. A messageList of Nothing makes Add throw, and the empty Catch turns that
        ''' into the default False.
        ''' </summary>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As StringCollection) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim apiListNode As XmlNode = xmlDoc.SelectSingleNode("//ApiList")
                If apiListNode Is Nothing Then
                    Return False
                End If

                ' Api elements are collected under every ApiList in the document, not only under
                ' the first one checked above.
                Dim leaflist As XmlNodeList = xmlDoc.SelectNodes("//ApiList/Api")
                For Each leaf As XmlNode In leaflist
                    ' InnerXml keeps markup, so text escaped in the reply stays escaped (for
                    ' example A&amp;B), and child elements appear as tags. Items are appended, so
                    ' earlier list entries and duplicates are kept.
                    messageList.Add(leaf.InnerXml)
                Next

                Return True
            Catch ex As Exception
            End Try
        End Function
#End Region
    End Class
End Namespace
