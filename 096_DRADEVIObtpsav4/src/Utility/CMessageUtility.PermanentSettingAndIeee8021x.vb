' Converts device setting objects to and from XML message fragments. Most builders serialize an
' object through CXmlSerializeUtility and load it into an XmlDocument. They then insert an
' ArraySize element ahead of a run of repeated elements, and return either the whole XML or the
' inner XML of a wrapper element. The parsers read a response message and copy selected values
' onto a settings object passed ByRef. The operation-level message is assembled by string appends
' instead of serialization, and the remaining helpers escape text for HTML, clear header/footer
' stamps switched off in the permanent settings, and rewrite decimal strings from en-US notation
' to the current culture.
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports System.Text.RegularExpressions.Regex

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Device Admin Setting"

        ''' <summary>
        ''' ・ディバイス管理設定／ネットワーク設定・シングルサインオンサービス設定
        ''' </summary>
        ''' <param name="target">対象オブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Serializes only the SingleSignOnService member and adds a count of its
            ' SecurityContext elements. It then appends a second fragment, made by serializing the
            ' whole target with the same type argument, so the result is the two strings joined
            ' with no separator. Any exception, including a failure of either serialization or of
            ' LoadXml, makes the method return Nothing.
            Dim xmlDoc As New System.Xml.XmlDocument
            Try
                ' シングルサインオンサービス設定
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim list As System.Xml.XmlNodeList
                ' The path has no prefix, so it matches only SecurityContext elements in no
                ' namespace; if the serializer writes them under MessageNamespace, nothing matches
                ' and no ArraySize is added.
                list = xmlDoc.SelectNodes("//SecurityContextList/SecurityContext")
                ' ArraySize is added only when at least one SecurityContext element exists.
                If list.Count > 0 Then
                    Dim parent As XmlNode = list.Item(0).ParentNode
                    Dim arraysize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                    arraysize.InnerText = list.Count.ToString
                    ' Inserting before FirstChild puts the count ahead of the items; for three
                    ' SecurityContext elements the list becomes
                    ' <SecurityContextList><ArraySize>3</ArraySize><SecurityContext>…, and
                    ' CreateElement without a namespace URI gives the new element no namespace.
                    parent.InsertBefore(arraysize, parent.FirstChild)
                End If

                ' The document text is taken here, after the ArraySize insertion and before the
                ' second fragment is appended.
                xml = xmlDoc.InnerXml

                xml = xml & CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ・ディバイス管理設定／ネットワーク設定・Windows ネットワーク設定
        ''' </summary>
        ''' <param name="target">対象オブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Serializes the WindowsNetwork member, adds ArraySize counts for SmbPrinter and
            ' Server elements, drops the WindowsNetwork wrapper and renames two element names. A
            ' failure of serialization or LoadXml reaches the outer Catch and returns Nothing; a
            ' failure inside the inner block is swallowed and whatever xml holds at that moment is
            ' returned.
            Dim xmlDoc As New System.Xml.XmlDocument
            ' These locals are declared outside the Try so the Finally block can reach them.
            Dim list As System.Xml.XmlNodeList = Nothing
            Dim parent As XmlNode = Nothing
            Try
                ' Windows ネットワーク設定
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                xmlDoc.LoadXml(xml)
                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    'PrinterArraySize
                    list = xmlDoc.SelectNodes("//SmbPrinter")

                    ' Each count covers every matching element in the whole document, and the
                    ' ArraySize goes under the parent of the first one found.
                    If list.Count > 0 Then
                        parent = list.Item(0).ParentNode
                        Dim arraysize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraysize.InnerText = list.Count.ToString
                        parent.InsertBefore(arraysize, parent.FirstChild)
                    End If

                    'Server
                    list = xmlDoc.SelectNodes("//Server")

                    ' This query runs after the printer ArraySize is inserted; that new element is
                    ' not named Server, so the count is unchanged. For example, two Server
                    ' elements in one list give <ArraySize>2</ArraySize> as that list's first
                    ' child.
                    If list.Count > 0 Then
                        parent = list.Item(0).ParentNode
                        Dim arraysize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraysize.InnerText = list.Count.ToString
                        parent.InsertBefore(arraysize, parent.FirstChild)
                    End If

                    ' Only the children of WindowsNetwork are kept, without its own tag. The two
                    ' String.Replace calls then rewrite every occurrence of the substrings, in
                    ' opening and closing tags and in any text containing them, so
                    ' "<WinsServerList>" becomes "<ServerList>" and "</SmbServerSetting>" becomes
                    ' "</ServerSetting>". If no WindowsNetwork element exists, InnerXml is read
                    ' from Nothing and throws. The inner Catch swallows that, and xml still holds
                    ' the complete serialized string without any ArraySize.
                    xml = xmlDoc.SelectSingleNode("//WindowsNetwork").InnerXml

                    'WinsServerList
                    xml = xml.Replace("WinsServerList", "ServerList")

                    'SmbServerSetting
                    xml = xml.Replace("SmbServerSetting", "ServerSetting")

                Catch ex As Exception

                End Try
                ' The return value is fixed before the Finally block runs, so clearing the locals
                ' there does not affect it.
                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                list = Nothing
                parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ・ディバイス管理設定／ネットワーク設定・Web Dav 設定
        ''' </summary>
        ''' <param name="target">対象オブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Returns the serialized WebDav member as is, with no ArraySize or unwrapping; Nothing
            ' on any exception.
            Try
                ' Web Dav 設定
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 永続情報設定（ライセンス参照設定）
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            ' Follows the same steps as the Windows network builder, applied to the whole licence
            ' setting object. It counts every ReferLicenceGroup element into an ArraySize placed
            ' first under the parent of the first group, then returns the inner XML of the
            ' ReferLicence element. If the inner block fails, for example because no ReferLicence
            ' element exists, the complete serialized string is returned instead; an outer failure
            ' returns Nothing.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim list As System.Xml.XmlNodeList = Nothing
            Dim parent As XmlNode = Nothing
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                xmlDoc.LoadXml(xml)
                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    'PrinterArraySize
                    list = xmlDoc.SelectNodes("//ReferLicenceGroup")

                    If list.Count > 0 Then
                        parent = list.Item(0).ParentNode
                        Dim arraysize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraysize.InnerText = list.Count.ToString
                        parent.InsertBefore(arraysize, parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception

                End Try
                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                list = Nothing
                parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 永続情報設定（TSI）
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTsi(ByVal target As Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            ' Counts the Tsi elements and places an ArraySize under the parent of the first one,
            ' then returns the content of TsiConfiguration without its tag. For example, two Tsi
            ' entries give <ArraySize>2</ArraySize> ahead of them. Inner failures fall back to the
            ' full serialized string, and outer ones return Nothing.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim list As System.Xml.XmlNodeList = Nothing
            Dim parent As XmlNode = Nothing
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                xmlDoc.LoadXml(xml)
                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    'ArraySize
                    list = xmlDoc.SelectNodes("//Tsi")

                    If list.Count > 0 Then
                        parent = list.Item(0).ParentNode
                        Dim arraysize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraysize.InnerText = list.Count.ToString
                        parent.InsertBefore(arraysize, parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception

                End Try
                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                list = Nothing
                parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        'return : /Transaction/AppReqSetPower ノードを除くメッセージ（XML文字列）
        Public Shared Function GetPowerSetting(ByVal target As Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            ' Plain serialization with no post-processing; Nothing when the serializer throws.
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Permanent.CPower), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#Region "Private Method"

        ''' <summary>
        ''' Make a safe html string
        ''' The return string will put in the browser
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' The ampersand must be escaped first; done later, it would turn the "&lt;" produced
            ' below into "&amp;lt;".
            str = Replace(str, "&", "&amp;")
            ' The quote is handled after the ampersand, so the new "&quot;" keeps a single
            ' ampersand.
            str = Replace(str, """", "&quot;")
            str = Replace(str, "<", "&lt;")
            str = Replace(str, ">", "&gt;")
            ' Line breaks are converted last, after the angle brackets, so the inserted "<br>"
            ' stays markup instead of becoming "&lt;br&gt;". Only CR LF pairs are converted; a
            ' lone CR or LF passes through unchanged. Example: "a<b" followed by CR LF and "c"
            ' becomes "a&lt;b<br>c".
            str = Replace(str, Chr(13) & Chr(10), "<br>")
            Return str
        End Function

        ''' <summary>
        ''' ヘッダーフッダー参照処理
        ''' </summary>
        ''' <param name="source">対象オブジェクト</param>
        ''' <param name="Terget">対象オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As Device.AdminSetting.Permanent.CHeaderFooterInf, ByRef Terget As Device.Address.CProgramKeyCollection) As Boolean
            ' Clears the header/footer stamp on each program key whose stamp ID matches a source
            ' stamp switched to "Off". The keys are changed in place, so callers see the change
            ' through their collection even though the reference is never reassigned. A missing
            ' collection counts as success.
            Try
                If Terget Is Nothing Then
                    Return True
                End If
                For Each ProgramKey As Device.Address.CProgramKey In Terget
                    ' Only keys whose stamp is currently enabled are checked; disabled keys are
                    ' skipped even if their ID matches.
                    If ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        For Each CheckHeaderFooterStamp As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' The Enable test is an exact Equals against "Off". Example: a key
                            ' with stamp ID "3" and a source stamp with ID "3" and Enable "Off"
                            ' ends with IsEnable False and an empty ID.
                            If ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(CheckHeaderFooterStamp.HeaderFooterID) AndAlso CheckHeaderFooterStamp.Enable.Equals("Off") Then
                                ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                ' Exit For leaves only the inner search; the outer loop continues
                                ' with the next key.
                                Exit For
                            End If
                        Next
                    End If
                Next

            Catch ex As Exception
                ' An exception, such as a key with no PrintConfiguration, returns False, but keys
                ' processed before it stay modified.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 小数点変更処理
        ''' </summary>
        ''' <param name="source">対象オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKey) As Boolean
            ' Rewrites numeric text fields of one program key from en-US notation into the current
            ' culture's notation; empty or Nothing values are left alone. Example: under a culture
            ' with a comma decimal separator "12.5" becomes "12,5", and under en-US it stays
            ' "12.5". The step must run only once. A second pass under a comma culture reads
            ' "12,5" as en-US, where the comma is a thousands separator, and produces 125.
            Try
                Dim ScanConfiguration As Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration
                ' OriginalSize - Size
                With ScanConfiguration.OriginalSize
                    Dim dimX As Double
                    Dim dimY As Double
                    If (Not String.IsNullOrEmpty(.Dimension.X)) Then
                        ' The parse culture is fixed to en-US whatever the machine culture is;
                        ' text that is not a number in that format throws, and the method returns
                        ' False.
                        dimX = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Dimension.X = Convert.ToString(dimX, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Dimension.Y)) Then
                        dimY = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Dimension.Y = Convert.ToString(dimY, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With
                ' OriginalSize - Zoom
                With ScanConfiguration.Zoom.XYZoom
                    Dim zoomX As Double
                    Dim zoomY As Double
                    If (Not String.IsNullOrEmpty(.X)) Then
                        zoomX = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .X = Convert.ToString(zoomX, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Y)) Then
                        zoomY = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Y = Convert.ToString(zoomY, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With
                ' ScanConfiguration - Erase
                With ScanConfiguration.OriginalErase
                    Dim center As Double
                    Dim top As Double
                    Dim bottom As Double
                    Dim left As Double
                    Dim right As Double
                    If (Not String.IsNullOrEmpty(.Center)) Then
                        center = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Center = Convert.ToString(center, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Top)) Then
                        top = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Top = Convert.ToString(top, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Bottom)) Then
                        bottom = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Bottom = Convert.ToString(bottom, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Left)) Then
                        left = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Left = Convert.ToString(left, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Right)) Then
                        right = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Right = Convert.ToString(right, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With
                ' ScanConfiguration - Bind
                With ScanConfiguration.Bind
                    Dim value As Double
                    If (Not String.IsNullOrEmpty(.Value)) Then
                        value = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Value = Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

                ' The same parse-and-reformat is applied to the horizontal and vertical offsets of
                ' the date, page and general stamps on the print side.
                Dim TextPrintInfo As Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo

                ' PrintConfiguration - DateStamp - PositionAdjust
                With TextPrintInfo.DateStamp.PositionAdjust
                    Dim horizontal As Double
                    Dim vertical As Double
                    If (Not String.IsNullOrEmpty(.Horizontal.Value)) Then
                        horizontal = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(horizontal, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Vertical.Value)) Then
                        vertical = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(vertical, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

                ' PrintConfiguration - PageStamp - PositionAdjust
                With TextPrintInfo.PageStamp.PositionAdjust
                    Dim horizontal As Double
                    Dim vertical As Double
                    If (Not String.IsNullOrEmpty(.Horizontal.Value)) Then
                        horizontal = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(horizontal, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Vertical.Value)) Then
                        vertical = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(vertical, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

                ' PrintConfiguration - Stamp - PositionAdjust
                With TextPrintInfo.Stamp.PositionAdjust
                    Dim horizontal As Double
                    Dim vertical As Double
                    If (Not String.IsNullOrEmpty(.Horizontal.Value)) Then
                        horizontal = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(horizontal, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If (Not String.IsNullOrEmpty(.Vertical.Value)) Then
                        vertical = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(vertical, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With
            Catch ex As Exception
                ' Fields converted before the failure keep their new format, so a False result can
                ' leave the key partly converted.
                Return False
            End Try
            Return True
        End Function

#End Region

#End Region

#Region "Permanent Setting Operation Level Message"

        ''' <summary>
        ''' Builds the OperationLevel fragment by appending strings in a fixed element order.
        ''' Nothing is caught here, so any exception, for example from a property that is Nothing,
        ''' propagates to the caller.
        ''' </summary>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As Device.AdminSetting.Permanent.COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String

            Dim msgOperationLevel As StringBuilder = New StringBuilder

            msgOperationLevel.Append("<OperationLevel>")


            msgOperationLevel.Append("<ProtectCopyProgramList>")
            ' ArraySize is always written, so an empty list gives
            ' <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>. With two
            ' entries it reads 2 and is followed by two ProtectCopyProgram elements, each holding
            ' KeyNo and Lock.
            msgOperationLevel.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For i As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        msgOperationLevel.Append("<ProtectCopyProgram>")
                        msgOperationLevel.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                        msgOperationLevel.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                        msgOperationLevel.Append("</ProtectCopyProgram>")
                    End With
                Next
            End If
            msgOperationLevel.Append("</ProtectCopyProgramList>")

            ' These lock flags are lowercased, so "True" is sent as "true"; calling ToLower on a
            ' value that is Nothing throws a NullReferenceException.
            msgOperationLevel.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))
            msgOperationLevel.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower))
            'Security HighじゃないときはAddressLockを持つ
            If IsSecurityHigh = False Then
                ' When IsSecurityHigh is True this element is left out entirely, and OverlayLock
                ' is followed directly by DeleteJobLock.
                msgOperationLevel.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
            End If
            msgOperationLevel.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))
            msgOperationLevel.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))
            '20120627
            msgOperationLevel.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            ' From FromAddressLock2 onward, values are written exactly as stored, without
            ' lowercasing.
            msgOperationLevel.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            '20120304
            msgOperationLevel.Append(String.Format("<OriginalSizeAutoDetectByUser>{0}</OriginalSizeAutoDetectByUser>", OperationLevelPermanentSetting.OriginalSizeAutoDetectByUser))
            '20120418
            msgOperationLevel.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))

            msgOperationLevel.Append("</OperationLevel>")

            Return msgOperationLevel.ToString()

        End Function

#End Region

#Region " Concurrent Printing Logic "

        ''' <summary>
        ''' データインスタンス設定処理【機能コード／待ちリスト】
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="EnableFunctionInfo">対象オブジェクト</param>
        ''' <returns>設定結果</returns>
        ''' <remarks></remarks>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As Device.AdminInfo.CEnableFunctionInfo2) As Boolean
            ' Reads the enable-function response into EnableFunctionInfo. LoadXml is outside any
            ' Try, so malformed XML throws to the caller. False is returned only when the response
            ' element is missing.
            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            ' //AppResGetEnableFunctionInfo2
            Dim xmlNodeAppResGetEnableFunctionInfo2 As XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", namespaceManager)
            If xmlNodeAppResGetEnableFunctionInfo2 Is Nothing Then Return False

            ' The first DeviceSerialNumber text in the document is used; if there is none, reading
            ' Value from Nothing throws.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

            ' The reset comes first, so an empty FunctionBitStatus list leaves a fresh empty
            ' object rather than the earlier one.
            EnableFunctionInfo.FunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Dim i As Integer = 0
            Dim node As System.Xml.XmlNode


            For Each node In xmlDoc.SelectNodes("//FunctionBitStatus")
                Dim FunctionBitStatus As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
                ' The path starts with "//", so it is evaluated from the document root, not from
                ' node. i therefore picks the i-th FunctionCode in the whole document and pairs it
                ' with the i-th WaitReboot. When fewer texts exist, Item(i) returns Nothing and
                ' reading Value throws.
                FunctionBitStatus.FunctionCode = node.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(i).Value
                FunctionBitStatus.WaitReboot = node.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(i).Value
                ' The property holds a single object, so each pass overwrites it with a copy, and
                ' after the loop it holds the last element's values. With two entries whose codes
                ' are "A" and "B", FunctionCode ends as "B".
                EnableFunctionInfo.FunctionBitStatus = FunctionBitStatus.Copy

                i = i + 1
            Next

            Return True
        End Function

#Region "[CONM_JOB_Control]"

        ''' <summary>
        ''' データインスタンス設定処理【IEEE802.1x】
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">対象オブジェクト</param>
        ''' <returns>設定結果</returns>
        ''' <remarks>CONM_JOB_Control</remarks>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Copies IEEE 802.1X values from a message into the existing settings object. Optional
            ' fields are updated only when their text is present, so absent ones keep their
            ' earlier values. LoadXml sits outside the Try and can throw to the caller.
            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNodeIeee8021x As XmlNode = Nothing
            Try
                xmlNodeIeee8021x = xmlDoc.SelectSingleNode("//Ieee8021x")
                ' When Ieee8021x is absent, False is returned before anything is changed. The
                ' Enable path that follows takes the first Enable text in document order, which
                ' can belong to another element, such as ClientCertificate, if that comes first.
                ' If no Enable text exists at all, reading Value throws and the method returns
                ' False.
                If xmlNodeIeee8021x Is Nothing Then Return False
                '//Ieee8021x/Enable
                DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value

                '//Ieee8021x/Supplicant/UserID
                If xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    ' Each optional field is guarded by a presence check on the same path it then
                    ' reads.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
                End If

                '//Ieee8021x/Supplicant/Password
                If xmlDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))
                End If

                '//Ieee8021x/Supplicant/EapType
                If xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
                End If

                '//Ieee8021x/Supplicant/EapTtls/UserID
                If xmlDoc.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    ' The EapTtls paths are not anchored under Supplicant, so an EapTtls element
                    ' anywhere in the document is read.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(xmlDoc.SelectSingleNode("//EapTtls/UserID/text()"))
                End If

                '//Ieee8021x/Supplicant/EapTtls/Protocol
                If xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If

                '//Ieee8021x/Supplicant/ServerID
                If xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If

                '//Ieee8021x/Supplicant/ClientCertificate/Enable
                If xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If

                '//Ieee8021x/Supplicant/EncryptionStrength
                If xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If

                '//Ieee8021x/Supplicant/ServerCertificate/ExpirationDate
                If xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If

                '//Ieee8021x/Supplicant/ServerCertificate/CN
                If xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    ' The certificate paths likewise match a ServerCertificate element at any
                    ' depth, taking the first one in document order.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If

                '//Ieee8021x/Supplicant/ServerCertificate/Chain
                If xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If

                '//Ieee8021x
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))

            Catch ex As Exception
                ' Returning False does not undo fields already assigned, so a failure partway
                ' through can leave the object partly updated.
                xmlNodeIeee8021x = Nothing
                Return False
            End Try

            Return True

        End Function

#End Region

#End Region

    End Class
End Namespace
