' Extracts values from SOAP response strings by parsing each one into a fresh XmlDocument and
' querying it with XPath, either returning a single text value or copying results into objects the
' caller passes ByRef. The methods share no state, and none needs another to be called first. Each
' one disables the document's XmlResolver before LoadXml, then either reads element text directly
' or hands an element's OuterXml to an XmlSerializer for the target type. Most methods catch
' exceptions from the query phase and signal failure with an empty string, Nothing or False, while
' XML that does not parse is reported to the caller as an exception.
Option Explicit On
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization


Namespace Utility

Partial Public Class CMessageUtility

    ''' <summary>
    ''' Namespace URI of the SOAP 1.1 envelope, the same URI that IsAck and GetFault register under
    ''' the "env" prefix.
    ''' </summary>
    Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

    ''' <summary>
    ''' メッセージ解析
    ''' </summary>
    Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument
        Dim authNode As XmlNode
        Dim nsm As XmlNamespaceManager

        ' With no resolver, loading does not fetch external resources such as DTDs or entities
        ' named in the message.
        xmlDoc.XmlResolver = Nothing
        ' LoadXml sits outside the Try, so a malformed or empty message throws to the caller
        ' instead of producing an empty result.
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try
            ' An unprefixed XPath name matches only elements in no namespace, anywhere in the
            ' document, and the first AuthKey in document order wins. An empty <AuthKey/> has no
            ' text node, so it also yields "".
            authNode = xmlDoc.SelectSingleNode("//AuthKey/text()")
        Catch ex As Exception
            authNode = Nothing
        End Try
        If authNode Is Nothing Then
            Return ""
        Else
            Return authNode.Value
        End If
    End Function

    ''' <summary>
    ''' メッセージ解析
    ''' </summary>
    Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument
        Dim lockNode As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        ' As in ExtractAuthKey, a parse failure here propagates, and only the query is guarded.
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try
            lockNode = xmlDoc.SelectSingleNode("//LockKey/text()")
        Catch ex As Exception
            lockNode = Nothing
        End Try
        ' A missing LockKey element and an element with no text both give "", so callers cannot
        ' tell the two apart.
        If lockNode Is Nothing Then
            Return ""
        Else
            Return lockNode.Value
        End If
    End Function

    ''' <summary>
    ''' Reports whether the message is a plain response rather than a SOAP fault, using the same
    ''' two-step Fault lookup as GetFault.
    ''' </summary>
    Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
        Dim xmlDoc As New XmlDocument
        Dim faultNode As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("env", "http://schemas.xmlsoap.org/soap/envelope/")

        Try

            faultNode = xmlDoc.SelectSingleNode("//env:Fault", nsm)
            If faultNode Is Nothing Then
                faultNode = xmlDoc.SelectSingleNode("//Fault")
            End If
            ' Either Fault form counts, for example <soap:Fault> under the envelope namespace or a
            ' bare <Fault> with no namespace, and either one makes the result False.
            If faultNode Is Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' After the Catch, control reaches End Function, and the function returns False, the
            ' Boolean default.
            faultNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' メッセージ解析
    ''' </summary>
    Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try
            ' Takes the text of the first AuthNo element in document order. When there are
            ' several, for example one per user, only the first is seen.
            node = xmlDoc.SelectSingleNode("//AuthNo/text()")
        Catch ex As Exception
            node = Nothing
        End Try
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value
        End If
    End Function

    ''' <summary>
    ''' メッセージ解析
    ''' </summary>
    Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument
        Dim abbrNode As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try
            abbrNode = xmlDoc.SelectSingleNode("//AbbrNo/text()")
        Catch ex As Exception
            abbrNode = Nothing
        End Try
        ' An absent AbbrNo, or one with no text, gives the empty string.
        If abbrNode Is Nothing Then
            Return ""
        Else
            Return abbrNode.Value
        End If
    End Function

    ''' <summary>
    ''' メッセージ解析
    ''' </summary>
    ''' <param name="xmlMessage">対象のXmlDocument.DocumentElement.InnerXml</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Data.CFault
        Dim info As New Data.CFault
        Dim xmlDoc As New XmlDocument
        Dim faultNode As XmlNode
        Dim nsm As XmlNamespaceManager

        'エラー処理対応 begin
        Try
            ' Unlike the other methods, the load is inside the Try here, so malformed XML also
            ' ends in a Nothing result rather than an exception.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsm = New XmlNamespaceManager(xmlDoc.NameTable)
            nsm.AddNamespace("env", "http://schemas.xmlsoap.org/soap/envelope/")
            nsm.AddNamespace("m", MessageNamespace)

            ' The Fault in the SOAP envelope namespace is tried first, then an unqualified Fault.
            ' The field reads below are made within the Fault found.
            faultNode = xmlDoc.SelectSingleNode("//env:Fault", nsm)
            If faultNode Is Nothing Then
                faultNode = xmlDoc.SelectSingleNode("//Fault")
            End If
            If faultNode Is Nothing Then
                ' Nothing means that no fault was found. It is also the result when the fault was
                ' found but could not be read.
                Return Nothing
            Else
                'エラー処理対応
                'CFaultクラスオブジェクトのプロパティに値を設定
                info.faultcode = faultNode.SelectSingleNode("faultcode/text()", nsm).Value

                ' faultstring is optional, and when it is absent the property keeps whatever value
                ' the new CFault gave it.
                If faultNode.SelectSingleNode("faultstring/text()", nsm) IsNot Nothing Then
                    info.faultstring = faultNode.SelectSingleNode("faultstring/text()", nsm).Value
                End If

                'faultstringノードxpath指定誤り修正
                info.detail.Result.ResultInfo = faultNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsm).Value

                ' ResultInfo, FaultRequest and ErrorDetails are read without a null check, so a
                ' fault lacking any of them throws and the whole call returns Nothing. Result must
                ' be in the message namespace ("m"), while its children are matched without a
                ' namespace.
                info.detail.Result.FaultRequest = faultNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsm).Value

                'ErrorDetails要素
                'xpath指定誤り修正
                'SDM修正:Fix E5-2008-0002
                info.detail.Result.ErrorDetails = faultNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsm).Value

                'ErrorDescription要素
                'xpath指定誤り修正
                If faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsm) IsNot Nothing Then
                    ' ErrorDescription is the only optional field under detail.
                    info.detail.Result.ErrorDescription = faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsm).Value
                End If

                ' A filled CFault is returned only when faultcode and the three required detail
                ' fields were all found.
                Return info
            End If
        Catch ex As Exception
            faultNode = Nothing
            ' The exception is discarded, and a fault that cannot be read looks the same to the
            ' caller as no fault at all.
            Return Nothing
        End Try
        'エラー処理対応 end
    End Function



    ''' <summary>
    ''' オプション機能情報のSOAPメッセージからSupportFunctionパラメータを生成します
    ''' </summary>
    ''' <param name="xmlMessage">対象のXmlDocument.DocumentElement.InnerXml</param>
    ''' <param name="MessageNamespace">メッセージ名前空間</param>
    Public Shared Function SetSupportFunction(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef supportFunction As DataObjectV322.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean

        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        ' The "m" prefix is registered, but every query in this method is unprefixed and passes no
        ' manager, so the elements must be in no namespace.
        nsm.AddNamespace("m", MessageNamespace)

        Try

            ' ##### Exist SupportFunction #####
            node = xmlDoc.SelectSingleNode("//SupportFunction")
            ' False without any change to supportFunction means that the message has no
            ' SupportFunction element.
            If node Is Nothing Then
                Return False
            End If

            '  ##### Exist SupportFunction/Copy #####
            supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value

            ' ##### Exist SupportFunction/Print #####
            supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value


            ' ##### Exist SupportFunction/Scan #####
            supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value

            ' ##### Exist SupportFunction/Fax #####
            supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value

            ' ##### Exist SupportFunction/Fax2 #####
            supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value

            ' ##### Exist SupportFunction/SipAdapter #####
            node = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
            ' SipAdapter, Ifax and IpAddressFax are optional, and an absent one is stored as
            ' Boolean.FalseString ("False"), so these properties always get a value.
            If node Is Nothing Then
                supportFunction.SipAdapter = System.Boolean.FalseString
            Else
                supportFunction.SipAdapter = node.Value
            End If

            ' ##### Exist SupportFunction/Ifax #####
            node = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
            If node Is Nothing Then
                supportFunction.Ifax = System.Boolean.FalseString
            Else
                supportFunction.Ifax = node.Value
            End If

            ' ##### Exist SupportFunction/IpAddressFax #####
            node = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
            If node Is Nothing Then
                supportFunction.IpAddressFax = System.Boolean.FalseString
            Else
                supportFunction.IpAddressFax = node.Value
            End If


            ' True is returned only after every required field and all three optional fields have
            ' been processed.
            Return True
        Catch ex As Exception
            ' The exception is swallowed, and the function returns False, the Boolean default,
            ' with any partial assignments left in place.
            node = Nothing
        End Try
    End Function

    ''' <summary>
    ''' オプション機能情報のSOAPメッセージからExtensionFunctionパラメータを生成します
    ''' </summary>
    ''' <param name="xmlMessage">対象のXmlDocument.DocumentElement.InnerXml</param>
    ''' <param name="MessageNamespace">メッセージ名前空間</param>
    Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef extensionFunction As DataObjectV322.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean

        Dim xmlDoc As New XmlDocument
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' This lookup is outside the Try. Only the deserialization below is guarded.
        Dim node As XmlNode = xmlDoc.SelectSingleNode("//ExtensionFunction")

        Try
            ' When ExtensionFunction is absent, the If is skipped and the function ends, returning
            ' False with extensionFunction unchanged.
            If node Is Nothing = False Then
                Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.DetailInfo.CExtensionFunction))
                ' The element's OuterXml is deserialized as a standalone document, so its name and
                ' namespace must match the root that the serializer expects for
                ' CExtensionFunction. A mismatch makes Deserialize throw, and the Catch turns that
                ' into False.
                Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(node.OuterXml))
                If objSecure Is Nothing = False Then
                    ' On success, the caller's variable is replaced by the new object, not merged
                    ' with it.
                    extensionFunction = CType(objSecure, DataObjectV322.Device.AdminSetting.DetailInfo.CExtensionFunction)
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            node = Nothing
            xmlDoc = Nothing
        End Try
    End Function

    ''' <param name="xmlMessage">対象のXmlDocument.DocumentElement.InnerXml</param>
    ''' <param name="MessageNamespace">メッセージ名前空間</param>
    Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef SendJobInf As DataObjectV322.Device.Address.Parameter.CSendJobInf) As Boolean

        ' There is no Try in this method, so parse errors and serializer exceptions reach the
        ' caller.
        Dim xmlDoc As New XmlDocument
        Dim Node As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        ' CommonConfiguration
        Node = xmlDoc.SelectSingleNode("//JobCommonConfiguration")

        ' Each of the five sections is optional and handled in a fixed order. An absent section
        ' leaves the matching SendJobInf property as it was.
        If Node Is Nothing = False Then

            'Default設定
            SendJobInf.JobCommonConfiguration.SetDefault()

            Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.Address.Parameter.CJobCommonConfiguration))
            Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(Node.OuterXml))
            ' A Nothing result stops the method with False, and sections already replaced earlier
            ' stay replaced.
            If objSecure Is Nothing = False Then
                SendJobInf.JobCommonConfiguration = CType(objSecure, DataObjectV322.Device.Address.Parameter.CJobCommonConfiguration)
            Else
                Return False
            End If

        End If

        'FaxConfiguration
        Node = xmlDoc.SelectSingleNode("//FaxConfiguration")

        If Node Is Nothing = False Then

            'Default設定
            SendJobInf.FaxConfiguration.SetDefault()

            Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.Address.Parameter.CFaxConfiguration))
            Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(Node.OuterXml))
            If objSecure Is Nothing = False Then
                SendJobInf.FaxConfiguration = CType(objSecure, DataObjectV322.Device.Address.Parameter.CFaxConfiguration)
            Else
                Return False
            End If

        End If


        'PrintConfiguration
        Node = xmlDoc.SelectSingleNode("//PrintConfiguration")

        ' PrintConfiguration gets no SetDefault call before it is replaced, unlike the common, fax
        ' and scan sections.
        If Node Is Nothing = False Then
            Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.Address.Parameter.CPrintConfiguration))
            Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(Node.OuterXml))
            If objSecure Is Nothing = False Then
                SendJobInf.PrintConfiguration = CType(objSecure, DataObjectV322.Device.Address.Parameter.CPrintConfiguration)
            Else
                Return False
            End If

        End If


        'ScanConfiguration
        Node = xmlDoc.SelectSingleNode("//ScanConfiguration")

        If Node Is Nothing = False Then

            'Default設定
            SendJobInf.ScanConfiguration.SetDefault()

            Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.Address.Parameter.CScanConfiguration))
            Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(Node.OuterXml))
            If objSecure Is Nothing = False Then
                SendJobInf.ScanConfiguration = CType(objSecure, DataObjectV322.Device.Address.Parameter.CScanConfiguration)
                ' Whatever the message says, these three scan options are forced to False after
                ' deserialization.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
            Else
                Return False
            End If

        End If

        'SendConfiguration
        Node = xmlDoc.SelectSingleNode("//SendConfiguration")

        If Node Is Nothing = False Then
            Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.Address.Parameter.CSendConfiguration))
            Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(Node.OuterXml))
            If objSecure Is Nothing = False Then
                SendJobInf.SendConfiguration = CType(objSecure, DataObjectV322.Device.Address.Parameter.CSendConfiguration)
                ' SendConfiguration is the last section, so returning here skips nothing.
                Return True
            Else
                Return False
            End If
        End If

        ' This is reached when SendConfiguration is absent. For example, a message holding only
        ' JobCommonConfiguration and ScanConfiguration replaces those two, leaves Fax, Print and
        ' Send untouched, and returns True here.
        Return True

    End Function

    ''' <summary>
    ''' アドレス帳オプション情報のSOAPメッセージからLoadingOptionパラメータを生成します
    ''' </summary>
    ''' <param name="xmlMessage">対象のXmlDocument.DocumentElement.InnerXml</param>
    ''' <param name="MessageNamespace">メッセージ名前空間</param>
    Public Shared Function SetOption(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef LoadingOption As DataObjectV322.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean

        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try

            ' ##### Exist Option #####
            node = xmlDoc.SelectSingleNode("//Option")
            ' Without an Option element, the result is False and LoadingOption is not touched.
            If node Is Nothing Then
                Return False
            End If

            Dim XmlSerializer As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.DetailInfo.CLoadingOption))
            Dim objSecure As Object = XmlSerializer.Deserialize(New StringReader(node.OuterXml))
            ' If Deserialize returns Nothing, LoadingOption keeps its old value, yet the method
            ' still reports True below.
            If objSecure Is Nothing = False Then
                LoadingOption = CType(objSecure, DataObjectV322.Device.AdminSetting.DetailInfo.CLoadingOption)
            End If

            Return True
        Catch ex As Exception
            ' A serializer exception ends here, and the function returns False.
            node = Nothing
        End Try

    End Function


    ''' <param name="xmlMessage">対象のXmlDocument.DocumentElement.InnerXml</param>
    ''' <param name="MessageNamespace">メッセージ名前空間</param>
    Public Shared Function SetSupportMessage(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef messageList As Specialized.StringCollection) As Boolean
        Dim xmlDoc As New XmlDocument
        Dim nodeList As XmlNodeList
        Dim node As XmlNode
        Dim nsm As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try

            ' ##### Exist SupportMethod #####
            node = xmlDoc.SelectSingleNode("//ApiList")
            ' ApiList must be present. An ApiList with no Api children still returns True and adds
            ' nothing.
            If node Is Nothing Then
                Return False
            End If

            nodeList = xmlDoc.SelectNodes("//ApiList/Api")
            For Each targetNode As XmlNode In nodeList
                ' Entries are appended in document order to whatever messageList already holds,
                ' without clearing it first. Duplicates are kept, and the inner markup is stored,
                ' not just the text.
                messageList.Add(targetNode.InnerXml)
            Next

            ' A messageList of Nothing throws at Add, which the Catch turns into a False result,
            ' possibly after earlier entries were added.
            Return True
        Catch ex As Exception
            node = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies per-user counter lists from AuthCounterList into the matching entries of userLst,
    ''' pairing AuthCounter elements with users by AuthNo.
    ''' </summary>
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef userLst As DataObjectV322.Device.UserAuth.CUserInfoCollection) As Boolean
        Dim xmlDoc As New XmlDocument
        Dim nodeList As XmlNodeList
        Dim node As XmlNode
        Dim nsm As XmlNamespaceManager

        Dim selectIndex As Boolean = False
        Dim typeCount As New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' targetIndex is not reset for each AuthCounter, but it is read only when selectIndex
            ' was set during the same pass.
            Dim targetIndex As Integer = 0


        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        nsm = New XmlNamespaceManager(xmlDoc.NameTable)
        nsm.AddNamespace("m", MessageNamespace)

        Try
            ' ##### Exist SupportMethod #####
            node = xmlDoc.SelectSingleNode("//AuthCounterList")
            ' Without AuthCounterList, the result is False and no user is changed.
            If node Is Nothing Then
                Return False
            End If

            Dim authlist As XmlNodeList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter")
            For Each authnode As XmlNode In authlist
                ' The AuthNo is read from this AuthCounter itself. An AuthCounter without an AuthNo
                ' element throws here, and the Catch makes the function return False.
                Dim authNo As String = authnode.SelectSingleNode("AuthNo", nsm).InnerText

                ' Reset for each AuthCounter, so that a match found for a previous AuthCounter
                ' does not carry over.
                selectIndex = False

                ' Linear search, where the first user with an equal AuthNo wins. For example, with
                ' users whose AuthNo values are "3" and "5", an AuthCounter with AuthNo "5" gives
                ' targetIndex 1. AuthCounters matching no user are skipped.
                For i = 0 To userLst.DataCount - 1
                    If userLst.Item(i).AuthUserSetting.AuthNo = authNo Then
                        selectIndex = True
                            targetIndex = i
                        Exit For
                    End If
                Next

                If selectIndex = True Then
                    With userLst.Item(targetIndex).AuthCounter

                        ' ##### Exist SupportMethod #####
                        node = authnode.SelectSingleNode("TotalCounterList")
                        ' Each counter list is optional. A present list is rebuilt from scratch,
                        ' and an absent one leaves the user's existing list unchanged.
                        If node IsNot Nothing Then
                            .TotalCounterList = Nothing
                            .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                            nodeList = authnode.SelectNodes("TotalCounterList/Counter")
                            Dim typeIndex As Integer = 0
                            ' typeIndex counts the Counter elements, so the first Counter gives
                            ' entry 0 of the Type and Count lists, the second gives entry 1, and
                            ' so on.
                            For Each typenode As XmlNode In nodeList

                                typeCount = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
                                ' typeIndex pairs the nth Counter with the nth Type and the nth
                                ' Count found within this AuthCounter. A Counter missing Type
                                ' or Count throws here.
                                typeCount.CounterType = authnode.SelectNodes("TotalCounterList/Counter/Type/text()", nsm).Item(typeIndex).Value
                                typeCount.Count = authnode.SelectNodes("TotalCounterList/Counter/Count/text()", nsm).Item(typeIndex).Value
                                .TotalCounterList.Add(typeCount)

                                typeIndex = typeIndex + 1
                            Next
                        End If
                        ' ##### Exist SupportMethod #####
                        node = authnode.SelectSingleNode("CopyCounterList")
                        If node IsNot Nothing Then
                            .CopyCounterList = Nothing
                            .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                            ' This follows the same rebuild pattern as the total counters, scoped
                            ' to CopyCounterList within this AuthCounter only.
                            nodeList = authnode.SelectNodes("CopyCounterList/Counter")
                            Dim typeIndex As Integer = 0
                            For Each typenode As XmlNode In nodeList

                                typeCount = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
                                typeCount.CounterType = authnode.SelectNodes("CopyCounterList/Counter/Type/text()", nsm).Item(typeIndex).Value
                                typeCount.Count = authnode.SelectNodes("CopyCounterList/Counter/Count/text()", nsm).Item(typeIndex).Value
                                .CopyCounterList.Add(typeCount)

                                typeIndex = typeIndex + 1
                            Next
                        End If

                        ' ##### Exist SupportMethod #####
                        node = authnode.SelectSingleNode("PrintCounterList")
                        ' Print counters follow the same pattern. The paths are relative to
                        ' authnode, so one user's counters never pick up another user's elements.
                        If node IsNot Nothing Then
                            .PrintCounterList = Nothing
                            .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                            nodeList = authnode.SelectNodes("PrintCounterList/Counter")
                            Dim typeIndex As Integer = 0
                            For Each typenode As XmlNode In nodeList

                                typeCount = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
                                typeCount.CounterType = authnode.SelectNodes("PrintCounterList/Counter/Type/text()", nsm).Item(typeIndex).Value
                                typeCount.Count = authnode.SelectNodes("PrintCounterList/Counter/Count/text()", nsm).Item(typeIndex).Value
                                .PrintCounterList.Add(typeCount)
                                typeIndex = typeIndex + 1
                            Next
                        End If


                        ' ##### Exist SupportMethod #####
                        node = authnode.SelectSingleNode("ScanFaxCounterList")
                        ' ScanFaxCounterList is the last list handled for each matched user.
                        If node IsNot Nothing Then
                            .ScanFaxCounterList = Nothing
                            .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                            nodeList = authnode.SelectNodes("ScanFaxCounterList/Counter")
                            Dim typeIndex As Integer = 0
                            For Each typenode As XmlNode In nodeList

                                typeCount = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
                                typeCount.CounterType = authnode.SelectNodes("ScanFaxCounterList/Counter/Type/text()", nsm).Item(typeIndex).Value
                                typeCount.Count = authnode.SelectNodes("ScanFaxCounterList/Counter/Count/text()", nsm).Item(typeIndex).Value
                                .ScanFaxCounterList.Add(typeCount)
                                typeIndex = typeIndex + 1
                            Next
                        End If

                    End With


                End If
            Next

            ' True is returned after every AuthCounter has been visited, whether or not any user
            ' matched.
            Return True
        Catch ex As Exception
            ' On an exception, users updated before the failure keep their new lists, the current
            ' list may be partly filled, and the function returns False, the Boolean default.
            node = Nothing
        End Try
    End Function
End Class
End Namespace
