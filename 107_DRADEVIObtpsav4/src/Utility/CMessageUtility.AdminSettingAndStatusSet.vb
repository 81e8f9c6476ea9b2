' Parses device reply messages in XML into the caller's objects, one shared function per reply
' kind: enabled functions, security, administrator, panel, system, date and time, operation level,
' storage and device status. Each function loads the string into a new XmlDocument with external
' resolution turned off and binds the prefix m to the given namespace. Most then test for a
' section element and copy text-node values into properties of the object passed in, which must
' already exist along with every sub-object they touch. The functions share no state and need no
' call order. Apart from SetEnableFunctionInfo and SetDeviceStatus, each wraps its reads in a Try
' that turns any exception into False and keeps whatever was assigned before the failure; LoadXml
' always runs outside that Try, so malformed text reaches the caller as XmlException.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Xml

Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.EnableFunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent

Namespace Utility
Partial Public Class CMessageUtility


#Region "DEVICE Function"

#Region "Function for BI/PSAwebアプリ照会要求に対する応答Message GetEnableFunctionInf"

    ''' <summary>
    ''' GetEnableFunctionInf Message Parser
    ''' Message を owner の EnableFunctionInfo に設定する関数
    ''' <param name="xmlMessage">AppResGetEnableFunctionInf Message</param>
    ''' <param name="MessageNamespace">Message Namespace [--]</param>
    ''' <param name="EnableFunctionInfo">操作可能機能</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01650:PSA v3.2.2 "Group"</remarks>
    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                            ByRef EnableFunctionInfo As CEnableFunctionInfo) As Boolean

        ' A new document is built on every call, so nothing parsed in one call is visible to the
        ' next.
        Dim currentXmlDoc As New XmlDocument
        ' With XmlResolver set to Nothing, LoadXml does not fetch external DTDs or entities that
        ' the message refers to.
        currentXmlDoc.XmlResolver = Nothing
        ' No handler surrounds this call, so malformed or empty input raises XmlException to the
        ' caller instead of returning False.
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        ' Only the header lookup below uses the m prefix. The other paths are unprefixed, and in
        ' XPath an unprefixed name matches only elements that have no namespace.
        nsm.AddNamespace("m", MessageNamespace)

        'Header
        Dim mainNode As XmlNode = currentXmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsm)
        ' False is returned only when AppResGetEnableFunctionInfo in MessageNamespace is absent.
        ' Every other failure, such as a missing DeviceSerialNumber text node, throws
        ' NullReferenceException out of this function because there is no Try here.
        If mainNode Is Nothing Then
            Return False
        End If

        'DeviceSerialNumber
        EnableFunctionInfo.DeviceSerialNumber = currentXmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

        'EnableFunctionInfo
        EnableFunctionInfo.FunctionStatusList = New CFunctionStatusList
        ' counter holds the zero-based position of the current FunctionStatus and is used to index
        ' the document-wide node lists inside the loop.
        Dim counter As Integer = 0

        Dim currentFunctionStatus As CFunctionStatus

        ' FunctionStatusList was just replaced, so entries from an earlier call are dropped. With
        ' no FunctionStatus nodes the list stays empty and the function still returns True.
        For Each currentNode As XmlNode In currentXmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
            ' A new CFunctionStatus is created for each node, so no value carries over from the
            ' previous entry.
            currentFunctionStatus = New CFunctionStatus
            ' Because the path starts with //, it is evaluated from the document root rather than
            ' from currentNode, and it returns every FunctionCode text in the message.
            ' Item(counter) then picks the one at the same position as this FunctionStatus. With
            ' three statuses, the second pass uses counter 1 and reads the second FunctionCode. If
            ' one FunctionStatus lacks a FunctionCode text, every later one reads its neighbour's
            ' value, and once the index runs past the end Item returns Nothing and .Value throws.
            currentFunctionStatus.FunctionCode = currentNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(counter).Value
            ' Status is paired by the same index, so FunctionCode and Status line up only while
            ' every FunctionStatus carries both.
            currentFunctionStatus.Status = currentNode.SelectNodes("//FunctionStatus/Status/text()").Item(counter).Value
            ' The list receives the result of Copy, not currentFunctionStatus itself.
            EnableFunctionInfo.FunctionStatusList.Add(currentFunctionStatus.Copy)

            ' Advancing counter only after the Add keeps it equal to the index of the next
            ' FunctionStatus.
            counter += 1

        Next

        ' True means the header was found. It does not mean that any status entries were present.
        Return True

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetSecuritySetting"

    ''' <summary>
    ''' GetSecuritySetting Message Parser
    ''' Message を owner の Security に設定する関数
    ''' <param name="xmlMessage">AppResGetSecuritySetting Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="Security">Security</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01660:PSA v3.2.2 "Group"</remarks>
    Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef Security As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CSecurity) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        ' LoadXml runs before the Try, so malformed text escapes as XmlException, while every
        ' later failure turns into False.
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean
        Dim mainNode As XmlNode

        Try
            ' //Security matches a Security element at any depth. Without one, the function
            ' returns False before touching the object.
            mainNode = currentXmlDoc.SelectSingleNode("//Security")
            If mainNode Is Nothing Then
                Return False
            Else
                ' These five values are required. A missing element, or an empty one that has no
                ' text node, makes .Value throw, and the Catch returns False. Fields assigned
                ' before that point keep their new values: with SecurityLevel present and
                ' HddOverwriteErase absent, SecurityLevel is updated and the result is False.
                Security.SecurityLevel = currentXmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = currentXmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = currentXmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = currentXmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                Security.HddEncipher = currentXmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value


                ' SslCertificate and the two InspectLog values are optional. When their text is
                ' absent, the properties keep whatever the caller's object already held.
                mainNode = currentXmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If mainNode IsNot Nothing Then
                    Security.SslCertificate = currentXmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                ' When this node exists, Security.InspectLog is dereferenced, so it must already
                ' hold an instance. Otherwise the NullReferenceException is caught and the call
                ' returns False.
                mainNode = currentXmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If mainNode IsNot Nothing Then
                    Security.InspectLog.Enable = mainNode.Value
                End If

                mainNode = currentXmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If mainNode IsNot Nothing Then
                    Security.InspectLog.OverWrite = mainNode.Value
                End If

            End If
            ' response keeps the Boolean default of False unless execution reaches this line.
            response = True
        Catch ex As Exception
            ' The exception is discarded. The caller sees only False and cannot tell it apart from
            ' a missing Security element.
            mainNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetAdminSetting"

    ''' <summary>
    ''' GetAdminSetting Message Parser
    ''' Message を owner の Admin に設定する関数
    ''' <param name="xmlMessage">AppResGetAdminSetting Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="Admin">Admin</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01680:PSA v3.2.2 "Group"</remarks>
    Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                    ByRef Admin As CAdmin) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        ' As in the other parsers, a malformed message throws here, outside the Try below.
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean
        Dim mainNode As XmlNode

        Try
            ' Only Admin itself is required. Each of its three children is copied only when its
            ' element exists, so a bare Admin element returns True and changes nothing.
            mainNode = currentXmlDoc.SelectSingleNode("//Admin")
            If mainNode Is Nothing Then
                Return False
            Else

                ' The test is made on the element, while the value handed to isNullStr is its text
                ' node. For an empty element such as <Address/> that node is Nothing, and what
                ' gets stored then depends on isNullStr.
                mainNode = currentXmlDoc.SelectSingleNode("//Admin/Address")
                If mainNode IsNot Nothing Then
                    Admin.Address = (isNullStr(currentXmlDoc.SelectSingleNode("//Admin/Address/text()", nsm)))
                End If

                ' This test matches an InternalTelephone element at any depth, not only under
                ' Admin, while the value is still read from Admin/InternalTelephone.
                mainNode = currentXmlDoc.SelectSingleNode("//InternalTelephone")
                If mainNode IsNot Nothing Then
                    Admin.InternalTelephone = (isNullStr(currentXmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", nsm)))
                End If

                mainNode = currentXmlDoc.SelectSingleNode("//Admin/Name")
                If mainNode IsNot Nothing Then
                    ' Name follows the same element-present rule as Address, with isNullStr
                    ' receiving the text node.
                    Admin.Name = (isNullStr(currentXmlDoc.SelectSingleNode("//Admin/Name/text()", nsm)))
                End If

            End If
            ' Reaching here means every present child was passed to isNullStr without an
            ' exception.
            response = True
        Catch ex As Exception
            mainNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetPanelSetting"

    ''' <summary>
    ''' GetPanelSetting Message Parser
    ''' Message を owner の Panel に設定する関数
    ''' <param name="xmlMessage">AppResGetPanelSetting Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="Panel">Panel</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01680:PSA v3.2.2 "Group"</remarks>
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                     ByRef Panel As CPanel) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean
        Dim myXmlNode As XmlNode = currentXmlDoc.SelectSingleNode("//Panel")

        Try
            myXmlNode = currentXmlDoc.SelectSingleNode("//Panel")
            ' Without a Panel element the function returns False and the object is left untouched.
            If myXmlNode Is Nothing Then
                Return False
            Else

                ' The six top-level values are required. A missing or empty one throws, which the
                ' Catch turns into False, and assignments made earlier in this block remain.
                Panel.AdfReset = (currentXmlDoc.SelectSingleNode("//Panel/AdfReset/text()", nsm).Value)
                Panel.AutoClearByUser = (currentXmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", nsm).Value)
                Panel.CopyDisplay = (currentXmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", nsm).Value)
                Panel.JobDisplay = (currentXmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", nsm).Value)
                Panel.Language = (currentXmlDoc.SelectSingleNode("//Panel/Language/text()", nsm).Value)
                Panel.Unit = (currentXmlDoc.SelectSingleNode("//Panel/Unit/text()", nsm).Value)

                ' AutoReset
                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
                ' Each AutoReset group (Copy, Box, Fax, Scan) is optional. Once its element
                ' exists, however, both the Enable and the Time text are required, or the whole
                ' call returns False. The Copy group is stored in CopyInfo, and the other groups
                ' go to properties named after their elements.
                If myXmlNode IsNot Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", nsm).Value
                    Panel.AutoReset.CopyInfo.Time = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", nsm).Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
                If myXmlNode IsNot Nothing Then
                    Panel.AutoReset.Box.Enable = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", nsm).Value
                    Panel.AutoReset.Box.Time = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", nsm).Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
                If myXmlNode IsNot Nothing Then
                    Panel.AutoReset.Fax.Enable = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", nsm).Value
                    Panel.AutoReset.Fax.Time = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", nsm).Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
                If myXmlNode IsNot Nothing Then
                    Panel.AutoReset.Scan.Enable = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", nsm).Value
                    Panel.AutoReset.Scan.Time = currentXmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", nsm).Value
                End If

                ' FaxDisplay
                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay")
                ' Inside FaxDisplay, and in each group after it, the test is made on the text
                ' node. A missing or empty child therefore only leaves its property unchanged and
                ' never fails the call.
                If myXmlNode IsNot Nothing Then
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AddressType = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Display = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Page = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.SearchKey = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.FaxDisplay.WellUse = myXmlNode.Value
                    End If
                End If

                ' InitialMode
                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/InitialMode")
                ' The InitialMode Copy value is stored in CopyInfo, like the Copy group of
                ' AutoReset.
                If myXmlNode IsNot Nothing Then
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.InitialMode.CopyInfo = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.InitialMode.Fax = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.InitialMode.Scan = myXmlNode.Value
                    End If
                End If

                ' NextJobReset
                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/NextJobReset")
                ' NextJobReset uses the same rule: each of Direction, Send and Staple is copied
                ' only when its text exists.
                If myXmlNode IsNot Nothing Then
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.NextJobReset.Direction = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.NextJobReset.Send = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.NextJobReset.Staple = myXmlNode.Value
                    End If
                End If

                ' ScanDisplay
                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/ScanDisplay")
                If myXmlNode IsNot Nothing Then
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Display = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Page = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.ScanDisplay.SearchKey = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.ScanDisplay.WellUse = myXmlNode.Value
                    End If
                End If

                ' Add SystemAutoReset 2011/08/16
                ' SystemAuto
                myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
                ' A message without SystemAutoReset leaves Panel.SystemAutoReset untouched and
                ' still returns True.
                If myXmlNode IsNot Nothing Then
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Enable = myXmlNode.Value
                    End If
                    myXmlNode = currentXmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If myXmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Time = myXmlNode.Value
                    End If
                End If
                ' End setting

            End If
            ' True means the six required values and any started AutoReset pairs were read.
            ' Optional children that were absent are simply skipped.
            response = True
        Catch ex As Exception
            ' Any exception is swallowed here, and False goes back with the partial updates still
            ' in place.
            myXmlNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetSystemSetting"

    ''' <summary>
    ''' GetSystemSetting Message Parser
    ''' Message を owner の SystemPermanetSetting に設定する関数
    ''' <param name="xmlMessage">AppResGetSystemSetting Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="SystemPermanentSetting">SystemPermanentSetting</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01760:PSA v3.2.2 "Group"</remarks>
    Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef SystemPermanentSetting As CSystemPermanentSetting) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean
        Dim myXmlNode As XmlNode = currentXmlDoc.SelectSingleNode("//System")

        Try
            myXmlNode = currentXmlDoc.SelectSingleNode("//System")
            ' Only the System element is required, matched at any depth. KeyMode and the two
            ' DeviceNameAddrSetting values are each optional, so a bare <System/> returns True
            ' with nothing changed.
            If myXmlNode Is Nothing Then
                Return False
            Else

                myXmlNode = currentXmlDoc.SelectSingleNode("//System/KeyMode/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.KeyMode = myXmlNode.Value
                End If
                myXmlNode = currentXmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If myXmlNode IsNot Nothing Then
                    ' DeviceNameAddrSetting is dereferenced only when this text exists, so in that
                    ' case it must already be set on the caller's object.
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = myXmlNode.Value
                End If
                myXmlNode = currentXmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = myXmlNode.Value
                End If

            End If
            ' The only False paths are a missing System element and a caught exception, such as a
            ' Nothing DeviceNameAddrSetting.
            response = True
        Catch ex As Exception
            myXmlNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetDateTimeSetting"

    ''' <summary>
    ''' GetDateTimeSetting Message Parser
    ''' Message を owner の SystemPermanetSetting に設定する関数
    ''' <param name="xmlMessage">AppResGetDateTimeSetting Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="SystemPermanentSetting">SystemPermanentSetting</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef SystemPermanentSetting As CDateTimeSetting) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean
        Dim myXmlNode As XmlNode = currentXmlDoc.SelectSingleNode("//DateTime")

        Try
            myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime")
            ' Every value under DateTime is optional. A DateTime element with no children returns
            ' True and changes nothing.
            If myXmlNode Is Nothing Then
                Return False
            Else

                ' The parameter named SystemPermanentSetting is a CDateTimeSetting. Year, Month,
                ' Day, Hour and Minute are taken from DateTime/Time and go into its ComDateTime
                ' sub-object.
                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = myXmlNode.Value
                End If

                ' TimeZone2 is nested under Time in the message and under ComDateTime in the
                ' object, so both levels must exist on the caller's object when this text is
                ' present.
                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = myXmlNode.Value
                End If

                ' SummerTime sits directly under DateTime, not under Time, and is stored beside
                ' ComDateTime rather than inside it.
                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = myXmlNode.Value
                End If

                myXmlNode = currentXmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If myXmlNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Value = myXmlNode.Value
                End If
            End If
            ' True is returned even when none of the ten optional values were found.
            response = True
        Catch ex As Exception
            myXmlNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetOperationLevelSetting"

    ''' <summary>
    ''' GetOperationLevelSetting Message Parser
    ''' Message を owner の OperationLevel に設定する関数
    ''' <param name="xmlMessage">AppResGetOperationLevelSetting Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="OperationLevel">OperationLevel</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks></remarks>
    Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef OperationLevel As COperationLevel) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean

        Dim ProtectCopyProgram As Parameter.CProtectCopyProgram
        Dim ProtectCopyProgramList As XmlNodeList

        Dim myXmlNode As XmlNode = currentXmlDoc.SelectSingleNode("//OperationLevel")

        Try
            myXmlNode = currentXmlDoc.SelectSingleNode("//OperationLevel")
            ' A missing OperationLevel element returns False before any lock value or list is
            ' touched.
            If myXmlNode Is Nothing Then
                Return False
            Else
                ' All seven lock values are required. If one is missing, the Catch returns False
                ' before ProtectCopyProgramList is replaced, so the old list survives while the
                ' locks read before the failure are already updated.
                OperationLevel.AddressLock = currentXmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", nsm).Value
                OperationLevel.DeleteJobLock = currentXmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nsm).Value
                OperationLevel.DirectEditAddressLock = currentXmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock/text()", nsm).Value
                OperationLevel.FromAddressLock = currentXmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock/text()", nsm).Value
                OperationLevel.MagnificationLock = currentXmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nsm).Value
                OperationLevel.OverlayLock = currentXmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nsm).Value
                OperationLevel.PriorityJobChangeLock = currentXmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nsm).Value
                ' Only ProtectCopyProgram elements under OperationLevel/ProtectCopyProgramList are
                ' selected, in document order.
                ProtectCopyProgramList = currentXmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                OperationLevel.ProtectCopyProgramList = Nothing
                ' The collection is always replaced, so an absent or empty ProtectCopyProgramList
                ' leaves an empty collection rather than the old entries.
                OperationLevel.ProtectCopyProgramList = New Parameter.CProtectCopyProgramCollection
                For Each currentNode As XmlNode In ProtectCopyProgramList
                    ProtectCopyProgram = New Parameter.CProtectCopyProgram
                    ' These paths have no leading //, so they are relative to currentNode, and
                    ' each KeyNo and Lock comes from its own ProtectCopyProgram. Both are
                    ' required: a missing one returns False, and the items added so far stay in
                    ' the new collection.
                    ProtectCopyProgram.KeyNo = (currentNode.SelectSingleNode("KeyNo/text()", nsm).Value)
                    ProtectCopyProgram.Lock = (currentNode.SelectSingleNode("Lock/text()", nsm).Value)
                    ' One object is added per node. The list takes the new instance itself,
                    ' without a Copy call.
                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyProgram)
                Next

            End If
            response = True
        Catch ex As Exception
            myXmlNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetStorageInf"

    ''' <summary>
    ''' GetStorageInf Message Parser
    ''' Message を owner の StorageInf に設定する関数
    ''' <param name="xmlMessage">AppResGetStorageInf Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="StorageInf">StorageInf</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01640 LEVEL:2</remarks>
    Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                    ByRef StorageInf As CStorageInf) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim response As Boolean

        Dim HardDisk As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage.CHardDisk
        Dim Ram As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage.CRam
        Dim HardDiskList As XmlNodeList
        Dim RamList As XmlNodeList
        Dim mainNode As XmlNode

        Try
            mainNode = currentXmlDoc.SelectSingleNode("//Storage")
            ' Without a Storage element the function returns False, and neither list is replaced.
            If mainNode Is Nothing Then
                Return False
            Else
                ''StorageInformation
                Dim counter As Integer = 0

                'HardDiskList
                StorageInf.HardDiskList = Nothing
                ' HardDiskList is replaced before any disk is read, so a failure inside the loop
                ' leaves a partly filled new list. This list hangs directly on StorageInf, while
                ' RamList below hangs on StorageInf.Storage.
                StorageInf.HardDiskList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage.CHardDiskList

                HardDiskList = currentXmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")

                For Each currentNode As XmlNode In HardDiskList
                    HardDisk = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage.CHardDisk
                    ' The leading // makes these paths document-wide, so counter selects the Name,
                    ' Size and Used texts at this disk's position. With two disks, the second pass
                    ' reads item 1 of each list. A disk missing Used shifts every later pairing.
                    ' Running past the end makes Item return Nothing and .Value throw, which the
                    ' Catch turns into False.
                    HardDisk.Name = currentNode.SelectNodes("//HardDisk/Name/text()", nsm).Item(counter).Value
                    HardDisk.Size = currentNode.SelectNodes("//HardDisk/Size/text()", nsm).Item(counter).Value
                    HardDisk.Used = currentNode.SelectNodes("//HardDisk/Used/text()", nsm).Item(counter).Value

                    StorageInf.HardDiskList.Add(HardDisk)
                    ' counter ends the loop equal to the number of disks read.
                    counter = counter + 1
                Next

                'RamList
                counter = 0

                ' counter was reset to 0 just above because the RAM text lists are indexed from
                ' their own start. Left at the disk count, two disks and one RAM would ask for
                ' item 2 of a one-item list and fail. StorageInf.Storage must already exist,
                ' because RamList is set on it.
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage.CRamList

                RamList = currentXmlDoc.SelectNodes("//Storage/RamList/Ram")

                For Each currentNode As XmlNode In RamList
                    Ram = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage.CRam

                    ' Ram//Size matches a Size element at any depth below Ram, not only a direct
                    ' child. counter pairs the document-wide results with this Ram by position,
                    ' exactly as for the disks.
                    Ram.Size = currentNode.SelectNodes("//RamList/Ram//Size/text()", nsm).Item(counter).Value
                    Ram.StorageType = currentNode.SelectNodes("//RamList/Ram//StorageType/text()", nsm).Item(counter).Value
                    Ram.Used = currentNode.SelectNodes("//RamList/Ram//Used/text()", nsm).Item(counter).Value

                    StorageInf.Storage.RamList.Add(Ram)
                    counter = counter + 1
                Next


            End If
            ' True is returned once both lists are rebuilt. Empty HardDiskList or RamList sections
            ' simply give empty collections.
            response = True
        Catch ex As Exception
            mainNode = Nothing
        End Try

        Return response

    End Function

#End Region

#Region "Funciton for BI/PSAwebアプリ照会要求に対する応答Message GetDeviveStatus"

    ''' <summary>
    ''' GetDeviveStatus Message Parser
    ''' Message を owner の StatusInfo に設定する関数
    ''' <param name="xmlMessage">AppResGetDeviveStatus Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="StatusInfo">StatusInfo</param>
    ''' <returns>[True]:正常に設定された。[False]:設定に失敗した。</returns>
    ''' <remarks>Maria10-01640 LEVEL:2</remarks>
    Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                    ByRef StatusInfo As CDeviceStatusInfo) As Boolean

        Dim currentXmlDoc As New XmlDocument
        currentXmlDoc.XmlResolver = Nothing
        currentXmlDoc.LoadXml(xmlMessage)

        Dim nsm As New XmlNamespaceManager(currentXmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' Header
        Dim myXmlNode As XmlNode

        ''Group Printer Status
        myXmlNode = currentXmlDoc.SelectSingleNode("//PrinterStatus")
        ' The Status text is stored in State. This function has no Try, so a missing or empty
        ' required value throws NullReferenceException to the caller instead of returning False,
        ' and the groups read before it stay written.
        StatusInfo.PrinterStatus.State = (currentXmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", nsm).Value)
        StatusInfo.PrinterStatus.Detail = (currentXmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", nsm).Value)

        ''Group Scanner Status
        myXmlNode = currentXmlDoc.SelectSingleNode("//ScannerStatus")
        StatusInfo.ScannerStatus.State = (currentXmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", nsm).Value)
        StatusInfo.ScannerStatus.Detail = (currentXmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", nsm).Value)

        ''Group System Status
        myXmlNode = currentXmlDoc.SelectSingleNode("//SystemStatus")
        ' All six SystemStatus values are required under the same throw-on-missing rule.
        StatusInfo.SystemStatus.AdminMode = (currentXmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", nsm).Value)
        StatusInfo.SystemStatus.DeviceLock = (currentXmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", nsm).Value)
        StatusInfo.SystemStatus.Interrupt = (currentXmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", nsm).Value)
        StatusInfo.SystemStatus.ProgramUpdate = (currentXmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", nsm).Value)
        StatusInfo.SystemStatus.ServiceMode = (currentXmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", nsm).Value)
        StatusInfo.SystemStatus.TwainLock = (currentXmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", nsm).Value)

        ''Upper Power Status
        myXmlNode = currentXmlDoc.SelectSingleNode("//PowerStatus")
        ' The three PowerStatus values are required as well, and none of these groups is tested
        ' for presence before its children are read.
        StatusInfo.PowerStatus.SubPower = (currentXmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", nsm).Value)
        StatusInfo.PowerStatus.Sleep = (currentXmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", nsm).Value)
        StatusInfo.PowerStatus.LowPower = (currentXmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", nsm).Value)

        ''for TemporaryRescue
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
        ' Each TemporaryRescue entry is optional. The test is made on the element, while the read
        ' is made on its text node, so an empty element such as <Tray1/> still throws
        ' NullReferenceException.
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Tray1 = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Tray2 = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Tray3 = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Tray4 = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Lct = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.IrEdh = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.ManualTray = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.YMCUnit = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Adf = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Hdd = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.PaperInputTray = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Punch = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.PZFolder = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Folder = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Fax = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Network")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Network = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Parallel = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", nsm).Value)
        End If
        myXmlNode = currentXmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
        If myXmlNode IsNot Nothing Then
            StatusInfo.TemporaryRescue.Usb = (currentXmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", nsm).Value)
        End If

        ' There is no False path in this function: it returns True whenever no exception was
        ' raised.
        Return True

    End Function

#End Region

#End Region 'Function for DEVICE


End Class
End Namespace
