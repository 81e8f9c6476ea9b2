' Reads XML service replies passed in as strings and copies selected values into strings, flags
' and data objects. Every public method is shared and stands alone: it parses its own XmlDocument
' from the message, binds prefix m to the message namespace and, where faults matter, env to the
' SOAP 1.1 envelope namespace, then queries with XPath. Fault handling looks first for a
' SOAP-qualified Fault and then for an unqualified one. The SetWriteFailedStatus methods and
' GetFailedAbbrForAll use the reply to set IsWriteFailDuringJobExecution on entries of a caller's
' CAbbrCollection. The configuration readers hand an element's markup to XmlSerializer and assign
' the result through a ByRef parameter, and the methods shown keep no state between calls beyond
' the constants.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' String.Equals compares this value, ordinally and case-sensitively, with a SetErrorCode or
    ''' ErrorDetails value. Only an exact match marks an abbreviation entry as failed during a job.
    ''' </summary>
    Public Const GENERAL_DURING_JOB_EXIST As String = "GeneralDuringJobExist"

    ''' <summary>
    ''' SOAP 1.1 envelope namespace, bound to the prefix env so that //env:Fault matches a
    ''' namespace-qualified Fault element.
    ''' </summary>
    Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

    ''' <summary>
    ''' Returns the text of the first AuthKey element in document order. It returns an empty string
    ''' when no AuthKey exists or the element has no text child. Loading happens outside the Try, so
    ''' a malformed message throws XmlException to the caller.
    ''' </summary>
    Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim d As New Xml.XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim authKey As XmlNode
        Dim strAuthKey As String

        'load
        d.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(d.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try
            ' The path has no prefix, so under XPath 1.0 it matches only AuthKey elements in no
            ' namespace. A reply that puts AuthKey in a default namespace yields an empty string.
            authKey = d.SelectSingleNode("//AuthKey/text()")
        Catch ex As Exception
            authKey = Nothing
        End Try

        'get AuthKey value
        If (authKey Is Nothing) Then
            strAuthKey = ""
        Else
            strAuthKey = authKey.Value
        End If

        Return strAuthKey
    End Function

    ''' <summary>
    ''' Same lookup as ExtractAuthKey, applied to LockKey. It takes the first text node in document
    ''' order, returns an empty string when none exists, and does not catch parse errors.
    ''' </summary>
    Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim d As New Xml.XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim lockKey As XmlNode
        Dim strLockKey As String

        'load
        d.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(d.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try
            lockKey = d.SelectSingleNode("//LockKey/text()")
        Catch ex As Exception
            lockKey = Nothing
        End Try

        'get LockKey value
        If (lockKey Is Nothing) Then
            strLockKey = ""
        Else
            strLockKey = lockKey.Value
        End If

        Return strLockKey
    End Function

    ''' <summary>
    ''' Treats a reply as an acknowledgement when it holds no Fault element, either SOAP-qualified
    ''' or unqualified. For example, a reply whose body holds only a result element returns True,
    ''' while one containing env:Fault returns False.
    ''' </summary>
    Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
        Dim d As New Xml.XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim tempNode As XmlNode

        'load
        d.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(d.NameTable)
        Nsmgr.AddNamespace("env", NM_SOAP_ENV)

        'get fault node
        Try
            tempNode = d.SelectSingleNode("//env:Fault", Nsmgr)
            If (tempNode Is Nothing) Then
                ' Fallback for replies whose Fault element is not in the SOAP envelope namespace.
                ' GetFault and the SetWriteFailedStatus methods use the same two-step search.
                tempNode = d.SelectSingleNode("//Fault")
            End If

            If (tempNode Is Nothing) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            tempNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the text of the first unqualified AuthNo element, or an empty string when there is
    ''' none. As in ExtractAuthKey, a malformed message throws because loading happens before the
    ''' Try.
    ''' </summary>
    Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim d As New Xml.XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim nodeAuthNo As XmlNode

        'load
        d.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(d.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try
            nodeAuthNo = d.SelectSingleNode("//AuthNo/text()")
        Catch ex As Exception
            nodeAuthNo = Nothing
        End Try

        'get AuthNo value
        If (nodeAuthNo Is Nothing) Then
            Return ""
        Else
            Return nodeAuthNo.Value
        End If
    End Function

    ''' <summary>
    ''' Same pattern for AbbrNo: the first unqualified match wins, an empty string means none was
    ''' found, and malformed XML throws.
    ''' </summary>
    Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim d As New Xml.XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim nodeAbbrNo As XmlNode

        'load
        d.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(d.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try
            nodeAbbrNo = d.SelectSingleNode("//AbbrNo/text()")
        Catch ex As Exception
            nodeAbbrNo = Nothing
        End Try

        'get AbbrNo value
        If (nodeAbbrNo Is Nothing) Then
            Return ""
        Else
            Return nodeAbbrNo.Value
        End If
    End Function

#Region "Fault"
    ''' <summary>
    ''' Builds a CFault from the first Fault element found. It returns Nothing when the reply has no
    ''' Fault. Loading also sits inside the Try, so a malformed message returns Nothing instead of
    ''' throwing.
    ''' </summary>
    Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault
        Dim objCFault As CFault

        objCFault = New CFault
        Dim Doc As XmlDocument
        Doc = New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim tempNode As XmlNode

        Try

            'load
            Doc.LoadXml(xmlMessage)

            'create nsmgr
            Nsmgr = New XmlNamespaceManager(Doc.NameTable)
            Nsmgr.AddNamespace("env", NM_SOAP_ENV)
            Nsmgr.AddNamespace("m", MessageNamespace)

            'get fault node
            tempNode = Doc.SelectSingleNode("//env:Fault", Nsmgr)
            If (tempNode Is Nothing) Then
                tempNode = Doc.SelectSingleNode("//Fault")
            End If

            ' Once a Fault is found, faultcode, ResultInfo, FaultRequest and ErrorDetails are read
            ' without a null check. If any of them is missing, a NullReferenceException is raised
            ' and the Catch returns Nothing. faultstring and ErrorDescription are optional and
            ' keep their CFault values when absent.
            If (tempNode Is Nothing) Then
                Return Nothing
            Else

                'faultcode
                objCFault.faultcode = tempNode.SelectSingleNode("faultcode/text()", Nsmgr).Value

                'faultstring
                If Not tempNode.SelectSingleNode("faultstring/text()", Nsmgr) Is Nothing Then
                    objCFault.faultstring = tempNode.SelectSingleNode("faultstring/text()", Nsmgr).Value
                End If

                'resuilt info
                objCFault.detail.Result.ResultInfo = tempNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", Nsmgr).Value

                'fault request
                objCFault.detail.Result.FaultRequest = tempNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", Nsmgr).Value

                'error details
                objCFault.detail.Result.ErrorDetails = tempNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", Nsmgr).Value

                'error description
                If Not tempNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", Nsmgr) Is Nothing Then
                    ' The Result step carries the m prefix, so Result must be in MessageNamespace.
                    ' ErrorDescription and its siblings beneath it must be unqualified, as must
                    ' faultcode and faultstring directly under Fault.
                    objCFault.detail.Result.ErrorDescription = tempNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", Nsmgr).Value
                End If

                Return objCFault
            End If

        Catch ex As Exception
            tempNode = Nothing
            ' Every failure, including a Fault that lacks a required child, ends here. The caller
            ' cannot tell it apart from a reply that has no Fault.
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetWriteFailedStatusForAbbrForPackage"
    ''' <summary>
    ''' Set the appropriate item's IsWriteFailDuringJobExecution to true in AbbrList according to XmlMessage.
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="abbrList"></param>
    ''' <returns>
    ''' ReturnValue         : See in return values as below.
    '''                       [TRUE]:  Success
    '''                       [FALSE]: Error occured
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As CAbbrCollection) As Boolean
        ' Mantis 0004077
        Dim retFault As CFault
        retFault = New CFault

        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim fault As XmlNode

        Dim i As Integer
        Dim j As Integer
        Dim errErrorInfo As DRADEVIO.bt.psa.v4.Data.CSetErrorInfo

        Dim nodelist As XmlNodeList
        Dim node As XmlNode
        Dim count As Integer
        count = 0

        Try
            ' Load XmlMessage
            Doc.LoadXml(xmlMessage)

            ' Create nsmgr
            Nsmgr = New XmlNamespaceManager(Doc.NameTable)
            Nsmgr.AddNamespace("env", NM_SOAP_ENV)
            Nsmgr.AddNamespace("m", MessageNamespace)

            ' Get fault node
            fault = Doc.SelectSingleNode("//env:Fault", Nsmgr)
            If (fault Is Nothing) Then
                fault = Doc.SelectSingleNode("//Fault")
            End If

            ' Check whether data is in xmlMessage
            If (fault Is Nothing) Then
                ' A reply without a Fault returns False with abbrList untouched. False therefore
                ' covers both "no fault reported" and a processing error.
                Return False
            Else
                ' Get all SetErrorCode nodes
                nodelist = Doc.SelectNodes("//SetErrorCode")

                ' Every SetErrorCode element anywhere in the document is visited, not only those
                ' inside the Fault. Each node's markup and a fresh CSetErrorInfo are passed to
                ' SetErrorInfo, and its SetErrorCode and ID are read afterwards. A Fault with no
                ' SetErrorCode nodes gives 0 = 0 and returns True.
                For Each node In nodelist
                    ' Get each SetErrorCode node
                    errErrorInfo = New DRADEVIO.bt.psa.v4.Data.CSetErrorInfo
                    SetErrorInfo(node.OuterXml, MessageNamespace, errErrorInfo)

                    ' Check whether this node contains error details
                    If GENERAL_DURING_JOB_EXIST.Equals(errErrorInfo.SetErrorCode) = True Then
                        ' Update appropriate item's IsWriteFailDuringJobExecution to true 
                        For j = 1 To abbrList.Count
                            ' count rises once per matching list entry, not once per node.
                            ' Example: three GeneralDuringJobExist nodes whose IDs each occur once
                            ' in abbrList give count 3 and a True result. If one node carries
                            ' another code, count is 2 and the result is False, even though two
                            ' entries were flagged. An ID present in two entries flags both and
                            ' adds 2.
                            If abbrList(j - 1).AbbrNo = errErrorInfo.ID Then
                                abbrList.Item(j - 1).IsWriteFailDuringJobExecution = True
                                count = count + 1
                            End If
                        Next
                    End If
                Next

                ' nodesCount = Count of all nodes
                ' count = Count of nodes with error details
                If nodelist.Count = count Then
                    ' Response correspondingly
                    Return True
                Else
                    ' Response correspondingly
                    Return False
                End If

            End If

        Catch ex As Exception
            fault = Nothing
            ' Exceptions from loading or from SetErrorInfo end here with False. Flags already set
            ' on abbrList stay set.
            Return False
        Finally
            Doc = Nothing
            Nsmgr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Set the appropriate item's IsWriteFailDuringJobExecution to true in AbbrList according to XmlMessage.
    ''' </summary>
    ''' <param name="abbrList"></param>
    ''' <param name="errErrorInfo"></param>
    ''' <returns>
    ''' ReturnValue         : See in return values as below.
    '''                       [TRUE]:  Success
    '''                       [FALSE]: Error occured
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByRef abbrList As CAbbrCollection, ByVal errErrorInfo As DRADEVIO.bt.psa.v4.Utility.Message.CSetErrorInfo) As Boolean
        ' Mantis 0004077
        Try
            ' Update appropriate item's IsWriteFailDuringJobExecution to true
            For i As Integer = 0 To (abbrList.Count - 1)
                ' This overload takes the Utility.Message CSetErrorInfo. It stops at the first
                ' entry whose AbbrNo equals the ID and returns True whether or not the code
                ' matched, so True means the ID was found. The flag is set only for
                ' GeneralDuringJobExist, and an empty list or unknown ID returns False.
                If abbrList.Item(i).AbbrNo = errErrorInfo.ID Then

                    If GENERAL_DURING_JOB_EXIST.Equals(errErrorInfo.SetErrorCode) = True Then
                        abbrList.Item(i).IsWriteFailDuringJobExecution = True
                    End If

                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "GetFailedAbbrForAll"
    ''' <summary>
    ''' Marks as failed each abbrList entry whose AbbrNo numerically equals an AbbrNo listed under
    ''' the first AbbrNgList element. The caller sees the outcome only through abbrList. The
    ''' function returns Nothing on every path: with a list, without one, and on errors.
    ''' </summary>
    Public Shared Function GetFailedAbbrForAll(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As CAbbrCollection) As CFault
        Dim objCFault As CFault
        objCFault = New CFault
        Dim Doc As XmlDocument
        Doc = New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim xroot As XmlNode
        Dim fault As XmlNode


        Dim i As Integer
        Dim j As Integer

        Try
            'load
            Doc.LoadXml(xmlMessage)

            'create nsmgr
            Nsmgr = New XmlNamespaceManager(Doc.NameTable)
            Nsmgr.AddNamespace("m", MessageNamespace)

            'get AbbrNgList node
            xroot = Doc.SelectSingleNode("//AbbrNgList")
            If xroot Is Nothing Then
                Return Nothing
            Else

                Dim sssss As XmlNodeList
                Dim xsss As XmlNode
                ' Only direct Abbr children of AbbrNgList are read. SelectNodes returns an empty
                ' list rather than Nothing when there are none, so in that case the loop does not
                ' run.
                sssss = xroot.SelectNodes("Abbr")
                If sssss IsNot Nothing Then
                    For Each xsss In sssss
                        Dim nAbbNO As Integer
                        ' Numbers are compared as integers, so a reply value "012" flags an entry
                        ' whose AbbrNo is "12". A missing or non-numeric AbbrNo, in the reply or
                        ' in abbrList, throws. The Catch then stops the scan and keeps the flags
                        ' set so far.
                        nAbbNO = Integer.Parse(xsss.SelectSingleNode("AbbrNo/text()").Value)
                        For i = 0 To abbrList.Count - 1
                            Dim abbrNo As Integer
                            abbrNo = Integer.Parse(abbrList.Item(i).AbbrNo)
                            ' Every matching entry is flagged, duplicates included, and this
                            ' method never clears a flag.
                            If nAbbNO = abbrNo Then
                                abbrList.Item(i).IsWriteFailDuringJobExecution = True
                            End If
                        Next
                    Next
                End If

            End If

        Catch ex As Exception
            fault = Nothing
        Finally
            Doc = Nothing
        End Try
        Return Nothing
    End Function
#End Region

#Region "SetWriteFailedStatusForAbbr"
    ''' <summary>
    ''' Set the appropriate item's IsWriteFailDuringJobExecution to true in AbbrList according to XmlMessage.
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="abbrList"></param>
    ''' <param name="abbr"></param>
    ''' <returns>
    ''' ReturnValue         : See in return values as below.
    '''                       [TRUE]:  Success
    '''                       [FALSE]: Error occured
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function SetWriteFailedStatusForAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef abbrList As CAbbrCollection, ByVal abbr As CAbbr) As Boolean
        Dim objCFault As CFault
        objCFault = New CFault

        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim fault As XmlNode

        Dim i As Integer


        Try
            ' Load xmlMessage
            Doc.LoadXml(xmlMessage)

            ' Create nsmgr
            Nsmgr = New XmlNamespaceManager(Doc.NameTable)
            Nsmgr.AddNamespace("env", NM_SOAP_ENV)
            Nsmgr.AddNamespace("m", MessageNamespace)

            ' Get fault node
            fault = Doc.SelectSingleNode("//env:Fault", Nsmgr)
            If (fault Is Nothing) Then
                fault = Doc.SelectSingleNode("//Fault")
            End If

            ' Check whether data is in xmlMessage
            If (fault Is Nothing) Then
                ' No Fault means False with abbrList untouched.
                Return False
            Else
                ' Unlike the two-step Fault search above, this path requires the SOAP-qualified
                ' env:Fault with detail/m:Result/ErrorDetails. When that node is missing, reading
                ' Value throws and the Catch returns False.
                objCFault.detail.Result.ErrorDetails = Doc.SelectSingleNode("//env:Fault/detail/m:Result/ErrorDetails/text()", Nsmgr).Value

                ' Check whether this node contains error details
                If GENERAL_DURING_JOB_EXIST.Equals(objCFault.detail.Result.ErrorDetails) = True Then
                    ' Update appropriate item's IsWriteFailDuringJobExecution to true 
                    For i = 1 To abbrList.Count
                        ' Only the first entry whose AbbrNo equals abbr.AbbrNo is flagged, and
                        ' True is returned at once. Example: with ErrorDetails
                        ' GeneralDuringJobExist and abbr.AbbrNo present twice, only the earlier
                        ' entry is flagged. Any other ErrorDetails value, or no matching entry,
                        ' returns False.
                        If abbrList(i - 1).AbbrNo = abbr.AbbrNo Then
                            abbrList.Item(i - 1).IsWriteFailDuringJobExecution = True
                            ' Response correspondingly
                            Return True
                        End If
                    Next
                End If

                ' Response correspondingly
                Return False
            End If
        Catch ex As Exception
            fault = Nothing
            Return False
        Finally
            Doc = Nothing
            Nsmgr = Nothing
        End Try
    End Function
#End Region

#Region "SetSupportFunction"
    ''' <summary>
    ''' Copies the children of the SupportFunction element into supportFunction. It returns False
    ''' when that element is absent and True after every field has been read. Loading happens before
    ''' the Try, so malformed XML throws to the caller.
    ''' </summary>
    Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As CSupportFunction) As Boolean
        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim xroot As XmlNode

        'load
        Doc.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(Doc.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try
            xroot = Doc.SelectSingleNode("//SupportFunction")

            If (xroot Is Nothing) Then
                Return False
            Else
                'parse data
                supportFunction.CopyInfo = Doc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                ' Copy, Print, Scan and Fax through Fax4 are read without null checks, so each
                ' must exist and contain text. If one is missing, an exception is raised that the
                ' Catch swallows, and the function ends without a Return. It then yields False,
                ' with the fields read before the failure already assigned.
                supportFunction.Print = Doc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = Doc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = Doc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = Doc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = Doc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = Doc.SelectSingleNode("//SupportFunction/Fax4/text()").Value

                'MfpEquipModel
                xroot = Doc.SelectSingleNode("//SupportFunction/MfpEquipModel/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.MfpEquipModel = xroot.Value
                End If

                'SipAdapter
                xroot = Doc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If xroot Is Nothing Then
                    ' SipAdapter, Ifax and IpAddressFax default to Boolean.FalseString, the text
                    ' "False", when absent. Most other optional fields keep whatever value
                    ' supportFunction already held.
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = xroot.Value
                End If

                'Ifax
                xroot = Doc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If xroot Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = xroot.Value
                End If

                'IpAddressFax
                xroot = Doc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If xroot Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = xroot.Value
                End If

                'UsbHostBoard
                xroot = Doc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.UsbHostBoard = xroot.Value
                End If

                'DSC
                xroot = Doc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.Dsc = xroot.Value
                End If

                'Bluetooth
                xroot = Doc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.Bluetooth = xroot.Value
                End If

                'AppOption
                '   Biz Hub RA
                xroot = Doc.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
                If (Not xroot Is Nothing) Then
                    ' AppOption values are assigned through the object that
                    ' supportFunction.AppOption returns. If that is Nothing, the first AppOption
                    ' child present throws and the call yields False.
                    supportFunction.AppOption.BizhubRA = xroot.Value
                End If
                '   LDAP
                xroot = Doc.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.AppOption.SearchLdap = xroot.Value
                End If
                'Ubiquitous Client
                xroot = Doc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.AppOption.UbiquitousClient = xroot.Value
                End If
                'Ubiquitous Storage
                xroot = Doc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.AppOption.UbiquitousStorage = xroot.Value
                End If

                'FileTypeNoLicence
                xroot = Doc.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.AppOption.FileTypeNoLicence = xroot.Value
                End If

                'UserControlCnt
                xroot = Doc.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.AppOption.UserControlCnt = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.Dsc2 = xroot.Value
                End If

                ' FTP Printer Function
                xroot = Doc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.FtpPrinterFunc = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.CustomDocumentMode = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.DsBoard = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.AllowIPFilterSetting = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.PowerSaveTimeUpperLimitChange = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.TxReportImageAttach = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.SlidePanel = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/TouchPanel/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.TouchPanel = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
                If (Not xroot Is Nothing) Then
                    supportFunction.LocalInterfaceKit = xroot.Value
                End If

                xroot = Doc.SelectSingleNode("//SupportFunction/MultiLanSupport/text()")
                If xroot Is Nothing Then
                    ' An absent MultiLanSupport sets IsMultiLanSupport to False. A present one
                    ' assigns MultiLanSupport instead.
                    supportFunction.IsMultiLanSupport = False
                Else
                    supportFunction.MultiLanSupport = xroot.Value
                End If

            End If

            Return True
        Catch ex As Exception
            xroot = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deserializes the first ExtensionFunction element and replaces extensionFunction with the new
    ''' object, returning True. With no such element, or when deserialization throws (for example on
    ''' a root name CExtensionFunction does not map), the function ends without a Return. It then
    ''' yields False and leaves extensionFunction as it was.
    ''' </summary>
    Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As CExtensionFunction) As Boolean
        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim xroot As XmlNode

        'load
        Doc.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(Doc.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        xroot = Doc.SelectSingleNode("//ExtensionFunction")

        Dim _serializer As XmlSerializer
        Dim _reader As StringReader
        Dim obj As Object
        Try
            If Not xroot Is Nothing Then
                _serializer = New XmlSerializer(GetType(CExtensionFunction))
                ' OuterXml keeps the element's own start tag, which XmlSerializer needs as the
                ' root. InnerXml would drop it.
                _reader = New StringReader(xroot.OuterXml)
                obj = _serializer.Deserialize(_reader)
                If Not obj Is Nothing Then
                    extensionFunction = CType(obj, CExtensionFunction)
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            obj = Nothing
            xroot = Nothing
            Doc = Nothing
        End Try
    End Function

#End Region

#Region "SetDefaultSendJobSendConfiguration"
    ''' <summary>
    ''' Fills sections of SendJobInf from elements found anywhere in the reply:
    ''' JobCommonConfiguration, FaxConfiguration and PrintConfiguration in turn, then
    ''' ScanConfiguration. SendConfiguration is read only when no ScanConfiguration exists. A
    ''' section whose element is absent keeps its current object. There is no Try, so load and
    ''' deserialization exceptions reach the caller.
    ''' </summary>
    Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As CSendJobInf) As Boolean
        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim xroot As XmlNode

        'load
        Doc.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(Doc.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        xroot = Doc.SelectSingleNode("//JobCommonConfiguration")

        Dim _serializer As XmlSerializer
        Dim _reader As StringReader
        Dim obj As Object
        If Not xroot Is Nothing Then
            ' SetDefault runs on the current object before the deserialized instance replaces it.
            ' XmlSerializer builds a new instance, so fields missing from the XML take that
            ' instance's initial values, not the ones SetDefault set.
            SendJobInf.JobCommonConfiguration.SetDefault()

            _serializer = New XmlSerializer(GetType(CJobCommonConfiguration))
            _reader = New StringReader(xroot.OuterXml)
            obj = _serializer.Deserialize(_reader)
            If obj IsNot Nothing Then
                SendJobInf.JobCommonConfiguration = CType(obj, CJobCommonConfiguration)
            Else
                Return False
            End If
        End If

        xroot = Doc.SelectSingleNode("//FaxConfiguration")
        If Not xroot Is Nothing Then
            SendJobInf.FaxConfiguration.SetDefault()

            _serializer = New XmlSerializer(GetType(CFaxConfiguration))
            _reader = New StringReader(xroot.OuterXml)
            obj = _serializer.Deserialize(_reader)
            If obj IsNot Nothing Then
                SendJobInf.FaxConfiguration = CType(obj, CFaxConfiguration)
            Else
                Return False
            End If
        End If

        xroot = Doc.SelectSingleNode("//PrintConfiguration")
        If Not xroot Is Nothing Then
            ' PrintConfiguration is the only section here that is replaced without a SetDefault
            ' call first.
            _serializer = New XmlSerializer(GetType(CPrintConfiguration))
            _reader = New StringReader(xroot.OuterXml)
            obj = _serializer.Deserialize(_reader)
            If obj IsNot Nothing Then
                SendJobInf.PrintConfiguration = CType(obj, CPrintConfiguration)
            Else
                Return False
            End If
        End If

        xroot = Doc.SelectSingleNode("//ScanConfiguration")
        If Not xroot Is Nothing Then
            SendJobInf.ScanConfiguration.SetDefault()

            _serializer = New XmlSerializer(GetType(CScanConfiguration))
            _reader = New StringReader(xroot.OuterXml)
            obj = _serializer.Deserialize(_reader)
            If obj IsNot Nothing Then
                SendJobInf.ScanConfiguration = CType(obj, CScanConfiguration)
                ' These three scan flags are forced to False whatever the reply says. The method
                ' then returns at once, so SendConfiguration is not read when ScanConfiguration
                ' exists.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Return True
            Else
                Return False
            End If
        Else
            xroot = Doc.SelectSingleNode("//SendConfiguration")
            If Not xroot Is Nothing Then
                _serializer = New XmlSerializer(GetType(CSendConfiguration))
                _reader = New StringReader(xroot.OuterXml)
                obj = _serializer.Deserialize(_reader)
                If obj IsNot Nothing Then
                    SendJobInf.SendConfiguration = CType(obj, CSendConfiguration)
                    Return True
                Else
                    Return False
                End If
            End If
        End If


        ' Reached when neither ScanConfiguration nor SendConfiguration exists, though earlier
        ' sections may already have been replaced. A reply with none of the five elements also
        ' returns True.
        Return True
    End Function
#End Region

#Region "SetOption"
    ''' <summary>
    ''' Deserializes the first Option element into a CLoadingOption and assigns it to LoadingOption.
    ''' An absent Option returns False. A Nothing result from Deserialize still returns True with
    ''' LoadingOption unchanged. An exception inside the Try ends without a Return and yields False.
    ''' </summary>
    Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As CLoadingOption) As Boolean
        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim xroot As XmlNode

        'load
        Doc.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(Doc.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try
            xroot = Doc.SelectSingleNode("//Option")
            If (xroot Is Nothing) Then
                Return False
            Else
                Dim _serializer As XmlSerializer
                Dim _reader As StringReader
                Dim obj As Object

                _serializer = New XmlSerializer(GetType(CLoadingOption))
                _reader = New StringReader(xroot.OuterXml)
                obj = _serializer.Deserialize(_reader)
                If Not obj Is Nothing Then
                    LoadingOption = CType(obj, CLoadingOption)
                End If
            End If

            Return True
        Catch ex As Exception
            xroot = Nothing
        End Try
    End Function
#End Region

#Region "SetSupportMessage"
    ''' <summary>
    ''' Appends the markup of each Api element under an ApiList to messageList without clearing it
    ''' first, so repeated calls accumulate entries. It returns False when no ApiList exists.
    ''' messageList must already exist, otherwise Add throws inside the Try and the function yields
    ''' False.
    ''' </summary>
    Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As System.Collections.Specialized.StringCollection) As Boolean
        Dim Doc As New XmlDocument
        Dim Nsmgr As XmlNamespaceManager
        Dim xApi As XmlNode
        Dim x As XmlNodeList

        'load
        Doc.LoadXml(xmlMessage)

        'create nsmgr
        Nsmgr = New XmlNamespaceManager(Doc.NameTable)
        Nsmgr.AddNamespace("m", MessageNamespace)

        'get required node
        Try

            xApi = Doc.SelectSingleNode("//ApiList")
            If (xApi Is Nothing) Then
                Return False
            Else
                ' The search covers the whole document, so Api children of every ApiList are
                ' collected, not only those of the element found above. xApi is reused as the loop
                ' variable.
                x = Doc.SelectNodes("//ApiList/Api")
                For Each xApi In x
                    ' InnerXml returns markup, so escaped text stays escaped. For example, a&amp;b
                    ' is added as "a&amp;b", not "a&b".
                    messageList.Add(xApi.InnerXml)
                Next
            End If
            ' An ApiList with no Api children still returns True and adds nothing.
            Return True
        Catch ex As Exception

        End Try
    End Function
#End Region

End Class
End Namespace
