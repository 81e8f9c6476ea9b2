' Converts between device XML messages and the UserAuth and Address data objects. SetUserInfo and
' SetTrackInfo deserialize incoming XML into the ByRef info object and mark it Registered;
' SetTrackInfo then passes the function limits through ConvertTrackFunction. The three
' Get...Message functions go the other way: they serialize through
' CXmlSerializeUtility.GetSerializedXml and then prune or rewrite the text, returning "" if
' anything inside their Try throws. GetUserCounter and GetTrackCounter build counter XML by plain
' string concatenation, with an ArraySize element at the head of each list.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69
Imports System.Xml
Imports System.IO
Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' Deserializes the whole message as a CAuthUserSetting, so its root element name comes from
    ''' that type's serialization attributes. Malformed XML makes Deserialize throw, and nothing
    ''' here catches it, so the exception reaches the caller. Returns False only when
    ''' deserialization yields Nothing, and UserInfo is then left untouched.
    ''' </summary>
    Public Shared Function SetUserInfo(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef UserInfo As DataObjectV69.Device.UserAuth.CUserInfo) _
                                       As Boolean
    
        
        '戻り値用変数
        Dim oParaUserSetting As System.Object
        Dim oSerializerUserSetting As System.Xml.Serialization.XmlSerializer
        
        ''UserSetting関連
        oSerializerUserSetting = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting))
        oParaUserSetting = oSerializerUserSetting.Deserialize(New System.IO.StringReader(xmlMessage))
        
        If Not oParaUserSetting Is Nothing Then
            UserInfo.AuthUserSetting = CType(oParaUserSetting, DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting)
            ' Marking the entry Registered tells later code that it came from the device rather
            ' than from a local edit.
            UserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            If Not UserInfo.AuthUserSetting.UserName Is Nothing Then
                If UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
                End If
            End If
            ' A missing Password element deserializes to Nothing; it is replaced with "" so
            ' readers of the setting get a string rather than Nothing.
            If UserInfo.AuthUserSetting.Password Is Nothing Then
                UserInfo.AuthUserSetting.Password = ""
            End If
            Return True
        End If
        Return False
    End Function
    
    ''' <summary>
    ''' Same pattern as SetUserInfo, but for a track (department) setting whose root element is
    ''' named Track. TrackInfo.TrackSetting and its FunctionLimit must already exist on entry,
    ''' because SetDefault is called on them before the message is read.
    ''' </summary>
    Public Shared Function SetTrackInfo(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef TrackInfo As DataObjectV69.Device.UserAuth.CTrackInfo) _
                                       As Boolean
    
        '戻り値用変数
        Dim oParaTrackSetting As System.Object
        Dim oSerializerTrackSetting As System.Xml.Serialization.XmlSerializer
        
        TrackInfo.TrackSetting.FunctionLimit.SetDefault()
        ''TrackSetting関連
        oSerializerTrackSetting = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.UserAuth.Parameter.CTrackSetting), New System.Xml.Serialization.XmlRootAttribute("Track"))
        oParaTrackSetting = oSerializerTrackSetting.Deserialize(New System.IO.StringReader(xmlMessage))
        
        If Not oParaTrackSetting Is Nothing Then
            ' The deserialized object replaces the whole TrackSetting, including its
            ' FunctionLimit.
            TrackInfo.TrackSetting = CType(oParaTrackSetting, DataObjectV69.Device.UserAuth.Parameter.CTrackSetting)
            TrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            ' The new FunctionLimit must be present in the message, since ConvertTrackFunction
            ' dereferences it immediately.
            ConvertTrackFunction(TrackInfo.TrackSetting.FunctionLimit)
            Return True
        End If
        Return False
    End Function
    
    '2012-04-23 機能制限対応 START
    ''' <summary>機能制限情報のUIが受け取れない状態に対する、変換処理</summary>
    ''' <param name="oTarget">機能制限情報オブジェクト</param>
    ''' <remarks>
    '''     (L)Print.EnablePrint等が、Boolean型に対して(M)Print.EnablePrintがObject類似の状態なので、変換する。
    '''  </remarks>
    Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV69.Device.UserAuth.Parameter.CFunctionLimit)
        ' Receives TryParse output only; the parsed value itself is never used, only whether
        ' parsing succeeded.
        Dim dummy As Boolean = False
        ' Each of the five flags is handled alike. A value that Boolean.TryParse accepts
        ' ("True"/"False", any case) is left alone. Any other value, including Nothing, is moved
        ' unchanged into the matching ...2 member, and the flag becomes "True". Example:
        ' EnablePrint "abc" leaves EnablePrint2 = "abc" and EnablePrint = "True"; EnablePrint
        ' "false" stays as it is and EnablePrint2 is not touched.
        With oTarget
            '機能制限のオブジェクトに文字が入っていると不正な設定になるのでいったんTrueに
            If Not Boolean.TryParse(.EnablePrint, dummy) Then
                .EnablePrint2 = .EnablePrint
                .EnablePrint = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnablePrintSend, dummy) Then
                .EnablePrintSend2 = .EnablePrintSend
                .EnablePrintSend = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnableScan, dummy) Then
                .EnableScan2 = .EnableScan
                .EnableScan = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnableCopy, dummy) Then
                .EnableCopy2 = .EnableCopy
                .EnableCopy = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnableFaxSend, dummy) Then
                .EnableFaxSend2 = .EnableFaxSend
                .EnableFaxSend = Boolean.TrueString
            End If
        End With
    End Sub
    '2012-04-23 機能制限対応 END
    
    ''' <summary>
    ''' Abbrメッセージ(UI送信用)を取得する関数
    ''' </summary>
    Public Shared Function GetAbbrMessage( _
                            ByVal target As DataObjectV69.Device.Address.CAbbr, _
                            ByVal MessageNamespace As String) As String
        ' Any serialization exception is swallowed, so the caller sees "" rather than an error and
        ' must treat an empty result as failure.
        Try
            Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                                    target, _
                                    GetType(DataObjectV69.Device.Address.CAbbr), _
                                    MessageNamespace)
            Return xml
        Catch ex As Exception
        Finally
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Abbrメッセージ(メンテナンス用)を取得する関数
    ''' </summary>
    Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV69.Device.Address.CAbbr, _
                                                              ByVal MessageNamespace As String) As String
        ' Mode objects are cleared on target and then re-read from the untouched abbr argument, so
        ' abbr must stay unmodified here. The Copy call is outside the Try, so a Nothing abbr
        ' throws to the caller instead of returning "".
        Dim target As DataObjectV69.Device.Address.CAbbr = abbr.Copy
        Try
            '不必要な要素を削除
            target.SendConfiguration.AddressInfo.AbbrNo = Nothing
            target.SendConfiguration.AddressInfo.BoxMode = Nothing
            target.SendConfiguration.AddressInfo.EmailMode = Nothing
            target.SendConfiguration.AddressInfo.FaxMode = Nothing
            target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            target.SendConfiguration.AddressInfo.IfaxMode = Nothing
            target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            target.SendConfiguration.AddressInfo.SmbMode = Nothing
            target.SendConfiguration.AddressInfo.SmimeData = Nothing
            target.SendConfiguration.AddressInfo.WebDavMode = Nothing
            target.SendConfiguration.NotificationMode = Nothing
            target.SendConfiguration.EmailInfo = Nothing
            target.EnableCommunicationSetting = Nothing
            target.FaxConfiguration.FaxCommonMode = Nothing
            target.FaxConfiguration.FaxSendMode = Nothing
            target.FaxConfiguration.IfaxMode = Nothing
            target.FaxConfiguration.NetworkFaxMode = Nothing
            '送信モード別 必要な要素以外を削除する
            Select Case (target.SendConfiguration.AddressInfo.SendMode)
                Case "Email"
                    target.SendConfiguration.AddressInfo.EmailMode _
                        = abbr.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    target.SendConfiguration.AddressInfo.SmbMode _
                        = abbr.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    target.SendConfiguration.AddressInfo.BoxMode _
                        = abbr.SendConfiguration.AddressInfo.BoxMode
                ' For Ifax, the fax-side IfaxMode and FaxCommonMode come back only when abbr has a
                ' FaxConfiguration with an IfaxMode. The copied capability is then flagged
                ' IsIfaxCapability = True.
                Case "Ifax"
                    target.SendConfiguration.AddressInfo.IfaxMode _
                        = abbr.SendConfiguration.AddressInfo.IfaxMode
                    If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.IfaxMode Is Nothing Then
                        target.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                        If Not target.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                            target.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If
                        target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                ' The Fax case checks nothing for Nothing: abbr.FaxConfiguration, its
                ' FaxCommonMode and CommLine must all exist, or the Catch turns the result into
                ' "".
                Case "Fax"
                    target.SendConfiguration.AddressInfo.FaxMode _
                        = abbr.SendConfiguration.AddressInfo.FaxMode
                    target.FaxConfiguration.FaxCommonMode _
                        = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    ' When IsAutoInfo is set, the CommLine value is dropped from the message and
                    ' only the auto flag remains.
                    If target.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                        target.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                    End If
                ' Port "0" is rewritten to "1" on the object returned by Copy(), and the outgoing
                ' message never carries port 0.
                Case "Ftp"
                    target.SendConfiguration.AddressInfo.FtpServerMode _
                        = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                    '[PSA-1532] PortNoが0になっているときは1に変更する
                    If target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                        target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                    End If
                Case "WebDav"
                    target.SendConfiguration.AddressInfo.WebDavMode _
                        = abbr.SendConfiguration.AddressInfo.WebDavMode
                ' For SipFax, network-fax and common fax settings are restored only when abbr
                ' actually carries them; otherwise they stay cleared.
                Case "SipFax"
                    target.SendConfiguration.AddressInfo.SipFaxMode _
                        = abbr.SendConfiguration.AddressInfo.SipFaxMode
                    If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                        target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                        target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                ' Same port rule as the Ftp case: "0" is sent as "1". The network and common fax
                ' settings then follow the SipFax rules.
                Case "IPAddressFax"
                    target.SendConfiguration.AddressInfo.IPAddressFaxMode _
                        = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                    '[PSA-1532] PortNoが0になっているときは1に変更する
                    If target.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                    End If
                    If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                        target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                        target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
            End Select
            
            
            '　Enable要素が空の場合は不要
            If (Not target.FaxConfiguration Is Nothing) AndAlso _
                (Not target.FaxConfiguration.FaxCommonMode Is Nothing) AndAlso _
                (Not target.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing) AndAlso _
                String.Empty.Equals(target.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If
            
            ' For "Icon", only the photo fields are removed and IconID is kept. For "Photo", all
            ' four image fields are removed, ImageType included. Any other ImageType value leaves
            ' them all as they are.
            With target.SendConfiguration.AddressInfo
                If .ImageType = "Icon" Then
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                ElseIf .ImageType = "Photo" Then
                    .ImageType = Nothing
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                End If
            End With

            Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                            target, _
                            GetType(DataObjectV69.Device.Address.CAbbr), _
                            MessageNamespace)
            
            ' The following edits work on the serialized text and match only the exact
            ' self-closing forms the serializer writes for empty elements.
            xml = xml.Replace("<CertificationData />", "")
        
            ' The presence of an empty CertSize makes the whole SmimeSetting element go through
            ' delTag.
            If xml.IndexOf("<CertSize />") > 0 Then
                xml = delTag(xml, "SmimeSetting")
            End If
        
            ' An empty NumberOfOriginal element is removed from the text, like CertificationData
            ' above.
            xml = xml.Replace("<NumberOfOriginal />", "")
        
            
            Return xml
        Catch ex As Exception
        Finally
        End Try
        Return ""
    End Function

    ''' <summary>
    '''グループAbbrメッセージ(メンテナンス用)を取得する関数(追加更新リクエスト用)
    ''' </summary>
    Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV69.Device.Address.CGroupAbbr, _
                                               ByVal MessageNamespace As String) As String
        ' Serializes a group entry and returns only the content inside its GroupAbbr root, with an
        ' ArraySize count added and a few empty or default values replaced. Failures inside the
        ' outer Try return "".
        Dim target As DataObjectV69.Device.Address.CGroupAbbr = GroupAbbr.Copy
        Try
            'Groupアドレス帳取得
            Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                                    target, _
                                    GetType(DataObjectV69.Device.Address.CGroupAbbr), _
                                    MessageNamespace)
            'arraySize追加
            Dim xd As New XmlDocument
            xd.LoadXml(xml)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                ' The path //AbbrNo matches unprefixed AbbrNo elements anywhere in the document.
                ' All matches are counted, and the count goes in front of the parent of the first
                ' one. Example: three member AbbrNo elements under one list give
                ' <ArraySize>3</ArraySize> as that list's first child.
                Dim xnDest As XmlNodeList = xd.SelectNodes("//AbbrNo")
                If xnDest.Count > 0 Then
                    Dim list As XmlNode = xnDest(0).ParentNode
                    Dim MemberSize As XmlElement = xd.CreateElement("ArraySize")
                    MemberSize.InnerText = xnDest.Count.ToString
                    list.InsertBefore(MemberSize, list.FirstChild)
                End If
                ' Keeping only InnerXml removes the GroupAbbr root element itself. If no GroupAbbr
                ' node is found, the exception is swallowed and xml keeps the full serialized
                ' text.
                xml = xd.SelectSingleNode("//GroupAbbr").InnerXml
            Catch ex As Exception

            End Try

            ' Empty or default values are replaced by text: an empty SendGroup becomes Scan,
            ' Monochrome becomes Color, and an empty IconID gets a fixed ID.
            xml = xml.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
            xml = xml.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
            xml = xml.Replace("<IconID />", "<IconID>8193</IconID>")

            ' These removals strip the root tag textually for two specific namespace declarations.
            ' They only have an effect when the inner Try above fell back to the full text.
            xml = xml.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
            xml = xml.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
            xml = xml.Replace("</GroupAbbr>", "")
	
            Return xml
        Catch ex As Exception
        Finally
        End Try
        Return ""
    End Function

#Region "User Counter(UI)"


    ''' <summary>
    ''' Builds the AuthCounter XML for one user by concatenation, with the values inserted exactly
    ''' as they are. AuthCounter, TotalCounterData and all five lists must be non-null. The element
    ''' order is fixed: total list, total rates, then the copy, print, scan/fax and other lists.
    ''' </summary>
    Public Shared Function GetUserCounter(userCnt As DataObjectV69.Device.UserAuth.CUserInfo) As String
        Dim xmlstr As String = ""

        xmlstr = "<AuthCounter>"
        xmlstr &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
        xmlstr &= "<UserType>User</UserType>"

        '1-3.Counter TotalCounterList
        xmlstr &= "<TotalCounterList>"
        ' ArraySize is the list's Count, followed by one Counter per item. Example: two copy
        ' counters give <ArraySize>2</ArraySize> and two Counter elements. An empty list yields
        ' ArraySize 0 and no Counter.
        xmlstr &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (userCnt.AuthCounter.TotalCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.TotalCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</TotalCounterList>"

        xmlstr &= "<TotalCounterData>"
        ' The two rates are written with ToString, so their text format follows that type's
        ' default formatting.
        xmlstr &= "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString & "</Nin1TotalRate>"
        xmlstr &= "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString & "</DuplexTotalRate>"
        xmlstr &= "</TotalCounterData>"

        '2-3.Counter CopyCounterList
        xmlstr &= "<CopyCounterList>"
        xmlstr &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (userCnt.AuthCounter.CopyCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.CopyCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</CopyCounterList>"

        '3-3.Counter PrintCounterList
        xmlstr &= "<PrintCounterList>"
        xmlstr &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (userCnt.AuthCounter.PrintCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.PrintCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</PrintCounterList>"

        '4-3.Counter ScanFaxCounterList
        xmlstr &= "<ScanFaxCounterList>"
        xmlstr &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (userCnt.AuthCounter.ScanFaxCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</ScanFaxCounterList>"

        '5-3.Counter OtherCounterList
        xmlstr &= "<OtherCounterList>"
        xmlstr &= "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (userCnt.AuthCounter.OtherCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.OtherCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</OtherCounterList>"
        xmlstr &= "</AuthCounter>"

        Return xmlstr

    End Function


    ''' <summary>
    ''' Mirrors GetUserCounter for a track: TrackID replaces AuthNo, TrackType is fixed to Private,
    ''' and the last list is named OtherTrackCounterList. TrackSetting, TrackCounter, its
    ''' TotalCounterData and all five lists must be non-null.
    ''' </summary>
    Public Shared Function GetTrackCounter(trackCnt As DataObjectV69.Device.UserAuth.CTrackInfo) As String
        Dim xmlstr As String = ""

        xmlstr = "<TrackCounter>"
        xmlstr &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
        xmlstr &= "<TrackType>Private</TrackType>"

        '1-3.Counter TotalCounterList
        xmlstr &= "<TotalCounterList>"
        ' As in GetUserCounter, each list is written as its ArraySize count followed by one
        ' Counter element with Type and Count per item, in list order.
        xmlstr &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (trackCnt.TrackCounter.TotalCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.TotalCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</TotalCounterList>"

        xmlstr &= "<TotalCounterData>"
        xmlstr &= "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString & "</Nin1TotalRate>"
        xmlstr &= "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString & "</DuplexTotalRate>"
        xmlstr &= "</TotalCounterData>"

        '2-3.Counter CopyCounterList
        xmlstr &= "<CopyCounterList>"
        xmlstr &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (trackCnt.TrackCounter.CopyCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.CopyCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</CopyCounterList>"

        '3-3.Counter PrintCounterList
        xmlstr &= "<PrintCounterList>"
        xmlstr &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (trackCnt.TrackCounter.PrintCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.PrintCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</PrintCounterList>"

        '4-3.Counter ScanFaxCounterList
        xmlstr &= "<ScanFaxCounterList>"
        xmlstr &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (trackCnt.TrackCounter.ScanFaxCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</ScanFaxCounterList>"

        '5-3.Counter OtherTrackCounterList
        xmlstr &= "<OtherTrackCounterList>"
        ' This list uses OtherTrackCounterList where the user version uses OtherCounterList, so
        ' the two builders are not interchangeable for that element.
        xmlstr &= "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To (trackCnt.TrackCounter.OtherTrackCounterList.Count - 1)
            Dim counterList As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.OtherTrackCounterList.Item(i)
            xmlstr &= "<Counter>"
            xmlstr &= "<Type>" & counterList.CounterType & "</Type>"
            xmlstr &= "<Count>" & counterList.Count & "</Count>"
            xmlstr &= "</Counter>"
            counterList = Nothing
        Next
        xmlstr &= "</OtherTrackCounterList>"
        xmlstr &= "</TrackCounter>"

        Return xmlstr
    End Function


#End Region
End Class
End Namespace
